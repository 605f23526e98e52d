' Stand-in for the OpenNETCF Smart Device Framework's GroupBox, which no registry here serves.
' It is Windows Forms' own GroupBox (caption and border drawn as that one draws them), plus the
' BorderStyle member that Form1's designer sets.
Namespace Global.OpenNETCF.Windows.Forms

    Public Class GroupBox
        Inherits System.Windows.Forms.GroupBox

        Public Property BorderStyle As System.Windows.Forms.BorderStyle = System.Windows.Forms.BorderStyle.None

    End Class

End Namespace
