[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvreRex.ToolBar")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvreRex.ComboBox")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvreRex.iMenu")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvreRex.RoundTextBox")]
