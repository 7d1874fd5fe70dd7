' Fills an about dialog's label, button and caption from the shared translation table when the
' form loads.
Imports BeldeRex
Public Class FrmOver
    Dim tl As Taal.CLSTaal = Systeem.tl

    Private Sub FrmOver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Dutch file path must match exactly; any other path appends the extra "vd" text.
        If Systeem.tbest = "talen\Nederlands.csv" Then
            Label1.Text = Systeem.prog & " (Bèta)" & vbNewLine & tl.Waarde("gmd") & " Pieter de Vries." & vbNewLine & winversie.winver(True, False) & vbNewLine & tl.Waarde("versie") & " " & Application.ProductVersion
        Else
            Label1.Text = Systeem.prog & " (Bèta)" & vbNewLine & tl.Waarde("gmd") & " Pieter de Vries." & vbNewLine & winversie.winver(True, False) & vbNewLine & tl.Waarde("versie") & " " & Application.ProductVersion & vbNewLine & tl.Waarde("vd")
        End If
        knpOK.Text = tl.Waarde("ok")
        ' Only lite builds replace the caption; otherwise the designer text stays.
        If Systeem.lite Then
            Me.Text = tl.Waarde("ov") & "... (" & tl.Waarde("lit") & ")"
        End If
    End Sub
End Class
