Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  ���[�J�������Ȃǂ𕪗ނ���A���t�@�x�b�g�����p�̂�����\ ���\�[�X�N���X�B
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  ���̃N���X�Ŏg�p����Ă���ۂ̃L���b�V�����ꂽ ResourceManager �C���X�^���X��Ԃ��܂��B
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Zaiko10.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  ���ׂĂ̏ꏊ�ŁA���݂̃X���b�h�� CurrentUICulture �v���p�e�B���I�[�o�[���C�h���܂��B
        '''  ���ׂĂ̏ꏊ�ŁA���݂̃X���b�h�� CurrentUICulture �v���p�e�B���I�[�o�[���C�h���܂��B
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
    End Module
End Namespace
