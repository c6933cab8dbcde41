Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class for the error texts.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module ErrorTxt
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("cqvalidate.ErrorTxt", GetType(ErrorTxt).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The ini file could not be opened:.
        '''</summary>
        Friend ReadOnly Property IniFileOpen() As String
            Get
                Return ResourceManager.GetString("IniFileOpen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to A value in the ini file could not be read..
        '''</summary>
        Friend ReadOnly Property IniFileRead() As String
            Get
                Return ResourceManager.GetString("IniFileRead", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Initialisation.
        '''</summary>
        Friend ReadOnly Property CQMASInit() As String
            Get
                Return ResourceManager.GetString("CQMASInit", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
