[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvreRex.ToolBar")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvreRex.ComboBox")]
