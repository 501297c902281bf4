[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvreRex.ToolBar")]
