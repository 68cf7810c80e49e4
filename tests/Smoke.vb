Namespace Global.SoldaTro.Tests
    Public Class SmokeTests
        <Fact>
        Public Sub Loads()
            Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
            Dim f As New mainForm
            f.GetType().GetMethod("LoadAndVerifyData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
            Assert.Equal(17, questionHash.Count)
        End Sub
    End Class
End Namespace
