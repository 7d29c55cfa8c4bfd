' Declares frmInpHari's shared state: the designer component container, a constant of 16, and
' Short, Boolean and Integer fields visible to every partial-class part.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInpHari
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#Region "列"

    Private Const num_16_Mhl As Integer = 16

#End Region
    ''' <summary>
    ''' The only field here that code outside the form can reach.
    ''' </summary>
    Public fChange As Short
    Private fTab As Short
    Private nowRing As Short

    Private tfEdit As Boolean

    Private fCellValueChanged As Integer
End Class
