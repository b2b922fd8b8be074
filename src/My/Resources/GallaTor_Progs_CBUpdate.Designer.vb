Option Explicit On
Option Infer Off
Option Strict On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class GallaTor_Progs_CBUpdate
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GallaTor.GallaTor.Progs.CBUpdate", GetType(GallaTor_Progs_CBUpdate).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to {0}: Copie.
        '''</summary>
        Friend Shared ReadOnly Property fUpdate_MajFichier_Copie() As String
            Get
                Return ResourceManager.GetString("fUpdate_MajFichier_Copie", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Vous effectuez la mise à jour de {0}.
        ''' 
        '''{1} fichiers sur {2}..
        '''</summary>
        Friend Shared ReadOnly Property fUpdate_MajFichier_Global() As String
            Get
                Return ResourceManager.GetString("fUpdate_MajFichier_Global", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Impossible d&apos;agir sur le fichier : {0}..
        '''</summary>
        Friend Shared ReadOnly Property fUpdate_MajFichier_InvalidOperationException() As String
            Get
                Return ResourceManager.GetString("fUpdate_MajFichier_InvalidOperationException", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to {0}: Supression.
        '''</summary>
        Friend Shared ReadOnly Property fUpdate_MajFichier_Suppression() As String
            Get
                Return ResourceManager.GetString("fUpdate_MajFichier_Suppression", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to La mise à jour est effectuée.
        '''</summary>
        Friend Shared ReadOnly Property fUpdate_MiseAJour_UpdateFinished_Message() As String
            Get
                Return ResourceManager.GetString("fUpdate_MiseAJour_UpdateFinished_Message", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Mise à jour.
        '''</summary>
        Friend Shared ReadOnly Property fUpdate_MiseAJour_UpdateFinished_Title() As String
            Get
                Return ResourceManager.GetString("fUpdate_MiseAJour_UpdateFinished_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Aucune mise à jour disponible.
        '''</summary>
        Friend Shared ReadOnly Property Main_NoUpdateFound_Message() As String
            Get
                Return ResourceManager.GetString("Main_NoUpdateFound_Message", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Mise à Jour.
        '''</summary>
        Friend Shared ReadOnly Property Main_NoUpdateFound_Title() As String
            Get
                Return ResourceManager.GetString("Main_NoUpdateFound_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
