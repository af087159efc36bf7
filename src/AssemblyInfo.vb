Imports System.Reflection

Public Class AssemblyInfo

    Dim myType As Type = GetType(frmMain)

    ' Get the user-visible name of the application
    ' excluding the EXE extension.
    Public ReadOnly Property AsmName() As String
        Get
            Return myType.Assembly.GetName().Name
        End Get
    End Property


    ' Get the fully qualified name of the assembly.
    Public ReadOnly Property AsmFQName() As String
        Get
            Return myType.Assembly.GetName().FullName
        End Get
    End Property

    ' Get the name of the assembly that contains the type 
    ' that CodeBase points to, but with the full path.
    Public ReadOnly Property CodeBase() As String
        Get
            Return myType.Assembly.CodeBase
        End Get
    End Property

    ' Get the Assembly Copyright notice.
    Public ReadOnly Property Copyright() As String
        Get
            Dim myCopyright As AssemblyCopyrightAttribute
            Dim cpAttr As Type
            ' Get the type object for the AssemblyCopyrightAttribute.
            cpAttr = GetType(AssemblyCopyrightAttribute)
            ' Get the value of the Assembly Copyright attribute.
            myCopyright = CType(myType.Assembly.GetCustomAttributes( _
              cpAttr, False)(0), AssemblyCopyrightAttribute)
            Return myCopyright.Copyright
        End Get
    End Property

    ' Get the Company name associated with the Assembly.
    Public ReadOnly Property Company() As String
        Get
            Dim myCompany As AssemblyCompanyAttribute
            Dim coAttr As Type
            ' Get the type object for the AssemblyCompanyAttribute.
            coAttr = GetType(AssemblyCompanyAttribute)
            ' Get the value of the Assembly Company attribute.
            myCompany = CType(myType.Assembly.GetCustomAttributes( _
              coAttr, False)(0), AssemblyCompanyAttribute)
            Return myCompany.Company
        End Get
    End Property

    ' Get the Description associated with the Assembly.
    Public ReadOnly Property Description() As String
        Get
            Dim myDescription As AssemblyDescriptionAttribute
            Dim deAttr As Type
            ' Get the type object for the 
            ' AssemblyDescriptionAttribute.
            deAttr = GetType(AssemblyDescriptionAttribute)
            ' Get the value of the Assembly Description attribute.
            myDescription = CType(myType.Assembly.GetCustomAttributes( _
              deAttr, False)(0), AssemblyDescriptionAttribute)
            Return myDescription.Description
        End Get
    End Property

    ' Get the Product Name associated with the Assembly.
    Public ReadOnly Property Product() As String
        Get
            Dim myProduct As AssemblyProductAttribute
            Dim prAttr As Type
            ' Get the type object for the AssemblyProductAttribute.
            prAttr = GetType(AssemblyProductAttribute)
            ' Get the value of the Assembly Product attribute.
            myProduct = CType(myType.Assembly.GetCustomAttributes( _
              prAttr, False)(0), AssemblyProductAttribute)
            Return myProduct.Product
        End Get
    End Property

    ' Get the Title of the assembly.
    Public ReadOnly Property Title() As String
        Get
            Dim atRef() As Object
            Dim myTitle As AssemblyTitleAttribute
            Dim tlAttr As Type
            ' Get the type object for the AssemblyTitleAttribute.
            tlAttr = GetType(AssemblyTitleAttribute)
            ' Get an array with the custom attributes.
            atRef = myType.Assembly.GetCustomAttributes( _
              tlAttr, False)
            myTitle = CType(atRef(0), AssemblyTitleAttribute)
            Return myTitle.Title
        End Get
    End Property

    ' Get the Version that is associated with the assembly.
    Public ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName().Version.ToString()
        End Get
    End Property

End Class
