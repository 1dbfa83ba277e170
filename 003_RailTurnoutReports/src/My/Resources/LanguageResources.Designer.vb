Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for the report's translation table.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class LanguageResources

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RailTurnoutReports.LanguageResources", GetType(LanguageResources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  translations.csv: a first row of language names, then one row for each term, a column a
        '''  language.
        '''</summary>
        Public Shared ReadOnly Property translations() As Byte()
            Get
                Return CType(ResourceManager.GetObject("translations", resourceCulture), Byte())
            End Get
        End Property
    End Class
End Namespace
