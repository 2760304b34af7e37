Option Strict On
Option Explicit On


Namespace Application.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module IconResources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PMT.Resources", GetType(IconResources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Returns the culture used for all resource lookups using this strongly typed resource class.
        '''</summary>
        Friend Function GetCulture() As Global.System.Globalization.CultureInfo
            Return resourceCulture
        End Function

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        Friend Sub SetCulture(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Sub

        Friend ReadOnly Property ApplicationIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("p", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Function GetSecondaryIcon() As System.Drawing.Icon
            Dim obj As Object = ResourceManager.GetObject("Add", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Function

        Friend Function GetTertiaryIcon() As System.Drawing.Icon
            Dim obj As Object = ResourceManager.GetObject("Query", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Function
    End Module
End Namespace
