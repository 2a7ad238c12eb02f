Partial Class HomologacionSoldador
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer8 As SplitContainer
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents AxAcroPDF2 As AxAcroPDFLib.AxAcroPDF
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btpqrinf_5 As Button
    Friend WithEvents btpqrend_6 As Button
End Class
