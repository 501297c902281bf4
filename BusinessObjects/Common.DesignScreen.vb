Partial Public Module Common
    ''' <summary>
    ''' Reference layout size, 240 wide by 320 high.
    ''' </summary>
    Public Const DesignScreenWidth As Integer = 240
    Public Const DesignScreenHeight As Integer = 320
End Module
