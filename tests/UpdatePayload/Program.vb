' Stands in for a downloaded installer in the tests: once started it leaves "<its path>.started".
Module Program
    Sub Main()
        System.IO.File.WriteAllText(System.Reflection.Assembly.GetExecutingAssembly().Location & ".started", System.DateTime.Now.ToString())
    End Sub
End Module
