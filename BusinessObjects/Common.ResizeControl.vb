Imports System.Windows.Forms

Partial Public Module Common

    Public Sub ResizeControl(ByRef ctl As Control)
        Dim MyWidth As Integer = 242
        Dim MyHeight As Integer = BusinessObjects.DesignScreenHeight - 1
        ' One pixel off from 320 causes auto zoom in on CV30
        Dim xRatio As Double = MyWidth / BusinessObjects.DesignScreenWidth
        Dim yRatio As Double = MyHeight / BusinessObjects.DesignScreenHeight
        Dim xScale As Double = 0
        Dim yScale As Double = 0
        Dim xfontScale As Double = 1.4

        ctl.SuspendLayout()

        Dim c As Control
        With ctl
            xScale = xRatio * 2.65
            yScale = yRatio * 1.35

            ctl.Anchor = AnchorStyles.Top Or AnchorStyles.Left

            Dim nClampedHeight As Integer

            Dim nClampedWidth As Integer

            nClampedHeight = Math.Min(.Height, MyHeight)
            nClampedWidth = Math.Min(.Width, MyWidth)
            If .GetType().GetProperty("Top").CanRead() Then
                .Top = CType((.Top * yScale), Integer)
            End If
            If .GetType().GetProperty("Left").CanRead() Then
                .Left = CType((.Left * xScale), Integer)
            End If
            If .GetType().GetProperty("Width").CanRead() = True Then
                .Width = CType((nClampedWidth * xScale), Integer)
            End If
            If .GetType().GetProperty("Height").CanRead() Then
                .Height = CType((nClampedHeight * yScale), Integer)
            End If

            'Regular Text Fonts
            Try
                If ctl.Font.Style = System.Drawing.FontStyle.Bold Then
                    ctl.Font = New System.Drawing.Font("Tahoma", _
                                                        System.Convert.ToInt32((ctl.Font.Size * xfontScale)), System.Drawing.FontStyle.Bold)
                Else
                    ctl.Font = New System.Drawing.Font("Tahoma", _
                                                         System.Convert.ToInt32((ctl.Font.Size * xfontScale)), System.Drawing.FontStyle.Regular)

                End If
            Catch ex As Exception

            End Try
        End With

        ctl.ResumeLayout()

        For Each c In ctl.Controls
            ResizeControl(c)
        Next

    End Sub
End Module
