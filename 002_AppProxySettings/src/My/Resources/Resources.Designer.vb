Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("App.ProxySettings.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to の.
        '''</summary>
        Friend ReadOnly Property GroupFieldJoiner() As String
            Get
                Return ResourceManager.GetString("GroupFieldJoiner", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 設定を保存しました。.
        '''</summary>
        Friend ReadOnly Property SavedMessage() As String
            Get
                Return ResourceManager.GetString("SavedMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 変更が保存されていません。閉じてもよろしいですか？.
        '''</summary>
        Friend ReadOnly Property UnsavedCloseQuestion() As String
            Get
                Return ResourceManager.GetString("UnsavedCloseQuestion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 設定.
        '''</summary>
        Friend ReadOnly Property TitleVersionPart() As String
            Get
                Return ResourceManager.GetString("TitleVersionPart", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
