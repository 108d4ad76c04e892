''' <summary>
''' Controls.Clear does not dispose the controls it removes, nor their web browsers, so a panel
''' whose content is replaced has it disposed first.
''' </summary>
Module Pannelli
    Sub disposecontrols(pannello As Control)
        For Each figlio As Control In pannello.Controls.Cast(Of Control).ToArray()
            figlio.Dispose()
        Next
    End Sub
End Module
