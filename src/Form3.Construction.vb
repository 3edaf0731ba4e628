Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    'Delegate um  sichi auf GUI-Datenansicht zugreifen zu können
    'Sicherer Zrgriff auf Methoden und Elemente der Form3 
    Dim UpdateSteuerelement0 As New MethodInvoker(AddressOf New_SR06_Detected)
    ''' <summary>
    ''' Each delegate is bound to this form instance when it is created.
    ''' </summary>
    Dim UpdateSteuerelement1 As New MethodInvoker(AddressOf Update_BGW)
    Dim UpdateSteuerelement2 As New MethodInvoker(AddressOf New_Device)
    Dim Buttons_aus As New MethodInvoker(AddressOf Buttons_deaktiv)
    Dim Buttons_ein As New MethodInvoker(AddressOf Buttons_aktiv)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only an explicit Dispose releases the components; a finalizer passes False and must
            ' not touch other managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is released even if disposing a component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
