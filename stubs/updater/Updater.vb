'Stand-in for the maker's updater.exe, which is not rebuilt: it updates nothing and only
'records that it was started, in updater.log in the folder it is started from.
Module Updater
    Sub Main()
        System.IO.File.AppendAllText("updater.log", "updater started " & DateTime.Now.ToString("s") & Environment.NewLine)
    End Sub
End Module
