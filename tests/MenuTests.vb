Imports System.Net

''' <summary>
''' Cup overview, info and licence, result update, change and import cup.
''' </summary>
Public Class MenuTests

    <Fact>
    Public Sub CupOverviewCountsThePlayedGames()
        RunProgram(Sub()
                       ' Group A's six results plus a result for game 49 make 6 of 48 first-round
                       ' games, 1 of 16 knockout games and 7 of 64 games in all.
                       RuleTests.PlayGroup("A", "1:0 1:0 1:0 0:1 1:0 0:1")
                       Result(49, 1, 0)
                       OnDialog(Of frm_Overview)(Sub(o)
                                                     Assert.Equal("World Cup 2010 South Africa", o.ladvCups.DataRows(0)(1))
                                                     Assert.Equal("South Africa", o.ladvCups.DataRows(0)(3))
                                                     Assert.EndsWith("(6 / 48)", o.lbl_FirstRound.Text)
                                                     Assert.Equal({1, 16}, {o.prgrBarLastRound.Value, o.prgrBarLastRound.Maximum})
                                                     Assert.EndsWith("(7 / 64)", o.lbl_TotalGames.Text)
                                                     o.cmdBack.PerformClick()
                                                 End Sub)
                       ' Menu item 1 opens the cup overview whose handler is set up above.
                       MainMenu(1)
                   End Sub, fresh:=True)
    End Sub

    ''' <summary>
    ''' Clicks a toolbar button by invoking the toolbar's non-public OnButtonClick through
    ''' reflection, passing event arguments built for the button at the given index.
    ''' </summary>
    Private Shared Sub ToolbarButton(ByVal info As frm_Info, ByVal index As Integer)
        info.tbarMain.GetType.GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(info.tbarMain, {New ToolBarButtonClickEventArgs(info.tbarMain.Buttons(index))})
    End Sub

    <Fact>
    Public Sub InfoShowsAnUnregisteredCopyAndRefusesKeys()
        RunProgram(Sub()
                       OnDialog(Of frm_Info)(Sub(info)
                                                 ' A fresh copy is unregistered, so the licence label
                                                 ' asks for a key and the owner label shows the
                                                 ' OWNER_NAME constant.
                                                 Assert.Equal(clsLang.getMessage("lbl_FillLicense"), info.lblLicenseInfo.Text)
                                                 Assert.Equal(pocketWorks.dev.License.OWNER_NAME, info.lblOwnerName.Text)
                                                 ' Clicking button 1 with the key field empty raises
                                                 ' msgErr_NoLicenseKey, which is answered here in
                                                 ' advance; the next Later step then enters a key
                                                 ' that is refused with msgErr_WrongLicense.
                                                 Answer("OK")
                                                 ToolbarButton(info, 1)
                                                 Later(Sub()
                                                           info.dtvLicenseKey.Items("dtvtxtLicenseKey").Text = "1234-5678"
                                                           Answer("OK")
                                                           ToolbarButton(info, 1)
                                                           Later(Sub()
                                                                     ' The info screen is still open after both refusals,
                                                                     ' and toolbar button 0 is clicked to leave it.
                                                                     Assert.True(info.Visible)
                                                                     ToolbarButton(info, 0)
                                                                 End Sub)
                                                       End Sub)
                                             End Sub)
                       MainMenu(0)
                       ' Both refusals are recorded in the order the keys were tried.
                       Assert.Equal({clsLang.getMessage("msgErr_NoLicenseKey"), clsLang.getMessage("msgErr_WrongLicense")}, Messages)
                   End Sub, fresh:=True)
    End Sub

End Class
