
''' <summary>
''' Cerca l'ultimo file Aperto in una struttura ad albero di Directory e Sottodirectory ( necessita System.IO)
''' </summary>
''' <remarks></remarks>
Public Class ClassCerca
    ''' <summary>
    ''' Cerca l'ultimo file Aperto in una struttura ad albero di Directory e Sottodirectory ( necessita System.IO)
    ''' </summary>
    ''' <remarks></remarks>
    Sub Main()

        ' Shown modally, so Main returns only after the search form closes. The form keeps the
        ' folder clicked in its tree in MyPath; the open project's folder is given back after.
        Dim Cerca As New frmCerca
        Dim CartellaProgetto As String = MyPath
        Cerca.ShowDialog()
        MyPath = CartellaProgetto

    End Sub

    ''' <summary>
    ''' These properties keep their values in ModCerca rather than in the instance, so every
    ''' ClassCerca shares the same extension, caption and file.
    ''' </summary>
    Public Property DefaultExt() As String
        Get
            DefaultExt = ModCerca.MyExten
        End Get
        Set(ByVal Value As String)
            ModCerca.MyExten = Value
        End Set
    End Property

    Public Property DefaultCaption() As String
        Get
            DefaultCaption = ModCerca.MiaCaption
        End Get
        Set(ByVal Value As String)
            ModCerca.MiaCaption = Value
        End Set
    End Property

    Public Property MioFile() As String
        Get
            MioFile = ModCerca.MyFile
        End Get
        Set(ByVal Value As String)
            ModCerca.MyFile = Value
        End Set
    End Property


End Class
