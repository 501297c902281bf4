Imports BusinessObjects
Imports BusinessObjects.Enums
Imports EvreRex.RoundTextBox
Imports EvreRex.ComboBox
Imports DataAccess
Imports EvreRex.iWheel

Partial Public Class BinReceipt
    Inherits System.Windows.Forms.Form

End Class
