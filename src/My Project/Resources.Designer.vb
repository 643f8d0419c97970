Namespace My.Resources

    '"My Project\Resources.resx" のリソースを読み込むモジュール
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("AsLinkMemo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        'スケジュール確認残ありのタスクトレイアイコン
        Friend ReadOnly Property _03_48_5() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("03_48_5"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
