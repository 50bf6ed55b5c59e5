' Stand-in for Microsoft.VisualBasic.Compatibility, the VB6 compatibility library, which can't
' be had under Mono. It holds only what the program calls: twips and pixels conversion,
' FontChangeBold and the designers' LabelArray.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        ' 1440 twips to the inch, divided by the screen's dots per inch.
        Private Function TwipsPerPixel(ByVal horizontal As Boolean) As Single
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return 1440.0! / If(horizontal, g.DpiX, g.DpiY)
            End Using
        End Function

        Public Function TwipsPerPixelX() As Single
            Return TwipsPerPixel(True)
        End Function

        Public Function TwipsPerPixelY() As Single
            Return TwipsPerPixel(False)
        End Function

        Public Function TwipsToPixelsX(ByVal twips As Double) As Double
            Return twips / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(ByVal twips As Double) As Double
            Return twips / TwipsPerPixelY()
        End Function

        Public Function PixelsToTwipsX(ByVal pixels As Double) As Double
            Return pixels * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(ByVal pixels As Double) As Double
            Return pixels * TwipsPerPixelY()
        End Function

        Public Function FontChangeBold(ByVal font As Font, ByVal bold As Boolean) As Font
            If bold Then Return New Font(font, font.Style Or FontStyle.Bold)
            Return New Font(font, font.Style And Not FontStyle.Bold)
        End Function
    End Module

    ' A control array of labels: the designer sets each label's index, and the form reads a label
    ' back by its index.
    Public Class LabelArray
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _labels As New Dictionary(Of Short, Label)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal label As Label, ByVal index As Short)
            _labels(index) = label
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Short) As Label
            Get
                Return _labels(index)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
