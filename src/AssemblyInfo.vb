Public Class AssemblyInfo
    Dim myType As System.Type

    Public Sub New()
        myType = GetType(SelbeFen)
    End Sub

    Public ReadOnly Property AsmName() As String
        Get
            Return myType.Assembly.GetName.Name.ToString
        End Get
    End Property
    Public ReadOnly Property AsmFQName() As String
        Get
            Return myType.Assembly.GetName.FullName.ToString
        End Get
    End Property


    Public ReadOnly Property Copyright() As String
        Get
            Dim myAttributes() As Object
            Dim myAttribute As System.Reflection.AssemblyCopyrightAttribute
            Dim targetAttribute As Type = GetType( _
                  System.Reflection.AssemblyCopyrightAttribute)

            myAttributes = myType.Assembly.GetCustomAttributes(targetAttribute, False)
            myAttribute = CType(myAttributes(0), _
                          System.Reflection.AssemblyCopyrightAttribute)
            Return myAttribute.Copyright
        End Get
    End Property

    Public ReadOnly Property Company() As String
        Get
            Dim myAttributes() As Object
            Dim myAttribute As System.Reflection.AssemblyCompanyAttribute
            Dim targetAttribute As Type = GetType( _
                  System.Reflection.AssemblyCompanyAttribute)

            myAttributes = myType.Assembly.GetCustomAttributes(targetAttribute, False)

            myAttribute = CType(myAttributes(0), _
                          System.Reflection.AssemblyCompanyAttribute)
            Return myAttribute.Company
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Dim myAttributes() As Object
            Dim myAttribute As System.Reflection.AssemblyDescriptionAttribute
            Dim targetAttribute As Type = GetType( _
                  System.Reflection.AssemblyDescriptionAttribute)

            myAttributes = myType.Assembly.GetCustomAttributes(targetAttribute, False)

            myAttribute = CType(myAttributes(0), _
                          System.Reflection.AssemblyDescriptionAttribute)
            Return myAttribute.Description
        End Get
    End Property

    Public ReadOnly Property Product() As String
        Get

            Dim myAttributes() As Object
            Dim myAttribute As System.Reflection.AssemblyProductAttribute
            Dim targetAttribute As Type = _
               GetType(System.Reflection.AssemblyProductAttribute)

            myAttributes = myType.Assembly.GetCustomAttributes(targetAttribute, False)

            myAttribute = CType(myAttributes(0), _
                          System.Reflection.AssemblyProductAttribute)
            Return myAttribute.Product
        End Get
    End Property

    Public ReadOnly Property Title() As String
        Get
            Dim myAttributes() As Object
            Dim myAttribute As System.Reflection.AssemblyTitleAttribute
            Dim targetAttribute As Type = _
          GetType(System.Reflection.AssemblyTitleAttribute)

            myAttributes = myType.Assembly.GetCustomAttributes(targetAttribute, False)

            myAttribute = CType(myAttributes(0), _
                          System.Reflection.AssemblyTitleAttribute)
            Return myAttribute.Title
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName.Version.ToString
        End Get
    End Property
End Class
