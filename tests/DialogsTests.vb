Imports WindowsApplication1

''' <summary>
''' Drives the program's forms through Ui: a reading row's Edit opens the reading editor, whose
''' symbol picker fills the reading's unit.
''' </summary>
Public Class DialogsTests

    ''' <summary>
    ''' A reading row's Edit opens the reading editor; its symbol button opens frmCaratteriSpeciali,
    ''' the symbols clicked there are appended to the unit, and OK stores the unit in the reading.
    ''' </summary>
    <Fact>
    Public Sub SymbolsClickedAreAppendedToTheReadingUnit()
        Ui.Reset()
        Ui.StartS401()
        Dim lettura As clsLettura = Nothing
        Dim host As Form = Nothing
        Dim shown As String = Nothing
        ' Exceptions inside the dialog callback are kept here and asserted after the dialog
        ' closes, since the callback cannot fail the test itself.
        Dim failure As Exception = Nothing
        ' a reading as frmSetLettureScritture adds it, listed by the program's reading list
        Ui.Run(Sub()
                   ' First throws if no module description has a read register, so the test needs
                   ' at least one.
                   Dim ini = clsModuleIniList.Items.First(Function(m) m.ListRegisterRead.Count > 0)
                   Dim modulo As New clsModule(ini, 1)
                   lettura = clsLettura.Initialize(ini.ListRegisterRead(0), modulo)
                   ' The list is left holding only this reading, so the Single lookup of the row
                   ' item further down finds exactly one row.
                   clsS401cfg.ListLetture.Clear()
                   clsS401cfg.ListLetture.Add(lettura)
                   Dim list As New ucS401letture()
                   host = New Form With {.ClientSize = list.Size}
                   host.Controls.Add(list)
                   host.Show()
                   list.Initialize()
               End Sub)
        ' The handler is registered before the Edit click that opens the modal editor.
        Ui.OnDialog(Sub(f)
                        Dim editor = DirectCast(f, frmS401lettura)
                        Try
                            editor.btnUnitMeas.PerformClick()
                            Dim symbols = Application.OpenForms.OfType(Of frmCaratteriSpeciali)().Single()
                            ' The two clicks together must yield the unit "μΩ", as the assertions
                            ' require.
                            symbols.Button8.PerformClick()
                            symbols.Button12.PerformClick()
                            symbols.btnOK.PerformClick()
                            symbols.Close()
                            ' The text box is read before OK, so the test checks both the editor's
                            ' text and what OK stores in the reading.
                            shown = editor.txtUnitMeas.Text
                            editor.btnOK.PerformClick()
                        Catch ex As Exception
                            failure = ex
                            ' Cancelling closes the editor, so the Edit click returns and the
                            ' failure can be asserted.
                            editor.DialogResult = DialogResult.Cancel
                        End Try
                    End Sub)
        Try
            Ui.Run(Sub() host.Controls(0).Controls.OfType(Of ucS401lettureItem)().Single().btnAdv.PerformClick())
            Assert.Null(failure)
            Assert.Equal("μΩ", shown)
            Assert.Equal("μΩ", lettura.unitaMisura)
        Finally
            ' Runs even when an assertion fails, so later tests do not inherit the reading or the
            ' host form.
            Ui.Run(Sub()
                       clsS401cfg.ListLetture.Remove(lettura)
                       host.Close()
                   End Sub)
        End Try
    End Sub

End Class
