' Stands in for the vendor's remote support program (daltarexqs.exe), which SoilMate's Help > Quick Support
' App downloads from downloads.vendor.example and starts. That program can't be had here: this one only
' says what it is.
Module SupportProgram

    Sub Main()
        MessageBox.Show("This is a stand-in for the vendor's remote support program (daltarexqs.exe)." & vbCrLf &
                        "It was downloaded from this machine's web server stand-in and does nothing else.",
                        "HelpDesk Support Application (stand-in)", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Module
