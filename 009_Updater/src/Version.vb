Public Class Version

#Region " Fields "

    Private _major As Integer = 0
    Private _minor As Integer = 0
    Private _build As Integer = 0
    Private _revision As Integer = 0
    Private _tag As Object = Nothing

#End Region

#Region " Properties "

    ''' <summary> Recupera o valor do núcleo de <see cref="Updater.Version"/>. </summary>
    Public Property Major() As Integer
        Get
            Return Me._major
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            Me._major = value
        End Set
    End Property

    ''' <summary> Recupera o valor do menor valor de <see cref="Updater.Version"/>. </summary>
    Public Property Minor() As Integer
        Get
            Return Me._minor
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            Me._minor = value
        End Set
    End Property

    ''' <summary> Recupera o valor da construção de <see cref="Updater.Version"/>. </summary>
    Public Property Build() As Integer
        Get
            Return Me._build
        End Get
        Set(ByVal value As Integer)
            Me._build = value
        End Set
    End Property

    ''' <summary> Recupera o valor de revisão de <see cref="Updater.Version"/>. </summary>
    Public Property Revision() As Integer
        Get
            Return Me._revision
        End Get
        Set(ByVal value As Integer)
            Me._revision = value
        End Set
    End Property

    ''' <summary>Retorna ou define uma informação adicional para um objeto <see cref="Updater.Version"/>.</summary>
    Public Property Tag() As Object
        Get
            Return Me._tag
        End Get
        Set(ByVal value As Object)
            Me._tag = value
        End Set
    End Property

#End Region

#Region " Constructors "

    ''' <summary> Inicializa uma nova instância da classe <see cref="Updater.Version"/>. </summary>
    Public Sub New()
    End Sub

    ''' <summary> Inicializa uma nova instância da classe <see cref="Updater.Version"/>. </summary>
    ''' <param name="version">Versão a inicializar.</param>
    Public Sub New(ByVal version As String)

        'Inicializa os valores
        Me._major = 0
        Me._minor = 0
        Me._build = 0
        Me._revision = 0
        Me._tag = Nothing

        Try

            'Verifica se existem segmentos
            If version.Contains(".") Then

                'Recupera as configurações separadas
                Dim values() As String = version.Split("."c)

                'Verifica se existe a parte principal
                If values.Length >= 1 Then Me._major = CInt(values(0))

                'Verifica se existe a parte secundária
                If values.Length >= 2 Then Me._minor = CInt(values(1))

                'Verifica se existe a parte de construção
                If values.Length >= 3 Then Me._build = CInt(values(2))

                'Verifica se existe a parte de revisão
                If values.Length >= 4 Then Me._revision = CInt(values(3))

            Else
                'Verifica se os valores são numéricos
                If IsNumeric(version) Then
                    Me._major = CInt(version)
                    Me._minor = 0
                    Me._build = 0
                    Me._revision = 0
                End If

            End If

        Catch ex As Exception
            Me._major = 0
            Me._minor = 0
            Me._build = 0
            Me._revision = 0

        End Try

    End Sub

#End Region

#Region " Methods "

    ''' <summary> Retorna o valor de um segmento que indica se o objeto <see cref="Updater.Version"/> está vazio. </summary>
    Public Function isEmpty() As Boolean

        'Compara o estado vazio
        Return (Me._major = 0 AndAlso Me._minor = 0 AndAlso Me._build = 0 AndAlso Me._revision = 0)

    End Function

    ''' <summary> Compara duas versões e retorna uma das três constantes do tipo <see cref="System.Int32"/> que indica o resultado da comparação. </summary>
    ''' <param name="v1">Versão 1.</param>
    ''' <param name="v2">Versão 2.</param>
    ''' <returns>Retorna 1 se v1 for superior a v2, 0 se v1 e v2 forem iguais e -1 se v1 for inferior a v2.</returns>
    Public Overloads Shared Function Compare(ByVal v1 As Version, ByVal v2 As Version) As Int16

        'Variables.
        Dim l1 As String = ToLong(v1)
        Dim l2 As String = ToLong(v2)

        'Compares the version.
        If l1 > l2 Then
            Return (1)
        ElseIf l1 = l2 Then
            Return (0)
        Else
            Return (-1)
        End If

    End Function

    ''' <summary> Retorna os valores do objeto <see cref="Updater.Version"/> como uma <see cref="System.String"/>. </summary>
    ''' <param name="v">Valor de versão a recuperar.</param>
    Private Overloads Shared Function ToLong(ByVal v As Version) As String

        'Local variables.
        Dim l_version As String = String.Format("{0}{1}{2}{3}", (CLng(v.Major) + 2147483648L).ToString("0000000000"), (CLng(v.Minor) + 2147483648L).ToString("0000000000"), (CLng(v.Build) + 2147483648L).ToString("0000000000"), (CLng(v.Revision) + 2147483648L).ToString("0000000000"))

        'Returns the long version.
        Return (l_version)

    End Function

    ''' <summary> Retorna o valor de <see cref="Updater.Version"/> como uma <see cref="System.String"/>. </summary>
    Public Overrides Function ToString() As String

        'Verifica se existem valores de revisão e construção
        If Me._revision > 0 Then
            Return (String.Format("{0}.{1}.{2}.{3}", Me._major, Me._minor, Me._build, Me._revision))
        ElseIf Me._build > 0 Then
            Return (String.Format("{0}.{1}.{2}", Me._major, Me._minor, Me._build))
        ElseIf Me._minor > 0 Then
            Return (String.Format("{0}.{1}", Me._major, Me._minor))
        Else
            Return (CStr(Me._major))
        End If

    End Function

    ''' <summary> Determina se o <see cref="Updater.Version"/> especificado é igual ao atual. </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean

        'Verifica se é do mesmo tipo
        If TypeOf obj Is Version Then
            With DirectCast(obj, Version)
                Return (.Major = Me._major AndAlso .Minor = Me._minor AndAlso .Build = Me._build AndAlso .Revision = Me._revision)
            End With
        End If

        'Retorna falso se não é do mesmo tipo
        Return (False)

    End Function

#End Region

End Class
