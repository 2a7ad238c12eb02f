' Stand-in for the Adobe Acrobat Reader ActiveX control wrapper (AxAcroPDFLib.AxAcroPDF, made by
' aximp from AcroPDF.dll). A plain control that shows which file it was given instead of
' rendering it. Only the members NorlaLor uses, plus ISupportInitialize for the designer code.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly _label As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .AutoEllipsis = True}
        Private _src As String = ""

        Public Sub New()
            BackColor = SystemColors.ControlDark
            Controls.Add(_label)
        End Sub

        ''' <summary>The file to show. "none" (or empty) shows nothing.</summary>
        Public Property src As String
            Get
                Return _src
            End Get
            Set(value As String)
                _src = If(value, "")
                Dim shown = Not (_src = "" OrElse _src.Equals("none", StringComparison.OrdinalIgnoreCase))
                _label.Text = If(shown, System.IO.Path.GetFileName(_src.Replace("\"c, "/"c)) & Environment.NewLine & _src, "")
            End Set
        End Property

        ''' <summary>Kept only: there are no pages to show.</summary>
        Public Sub setCurrentPage(n As Integer)
        End Sub

        ''' <summary>Kept only: there is nothing to highlight.</summary>
        Public Sub setCurrentHighlight(a As Integer, b As Integer, c As Integer, d As Integer)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
