Public Class RisorseTest

    ''' <summary>Every window of the program reads its resources (icons, pictures, image lists) when it is created.</summary>
    <Fact>
    Public Sub OgniFinestra_SiCreaConLeSueRisorse()
        Using amb As New Ambiente()
            MyConn = pconn
            Dim finestre = GetType(MDIMaint).Assembly.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t IsNot GetType(MDIMaint)).ToList()
            Assert.True(finestre.Count >= 23)
            For Each tipo In finestre
                Using f As Form = Activator.CreateInstance(tipo)
                    Assert.NotNull(f.Icon)
                End Using
            Next
            Assert.NotNull(amb.Principale.Icon)
            Assert.NotNull(Global.MaintPro.My.Resources.Resources.ralranor)
        End Using
    End Sub

End Class
