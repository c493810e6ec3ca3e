Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Resource
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("dravolia.Resource", GetType(Resource).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  すべてについて、現在のスレッドの CurrentUICulture プロパティをオーバーライドします
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        '''  クラス名称 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgClassSet_lblMsg_ClassName() As String
            Get
                Return ResourceManager.GetString("dlgClassSet_lblMsg_ClassName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  対局言語 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgClassSet_lblMsg_Language() As String
            Get
                Return ResourceManager.GetString("dlgClassSet_lblMsg_Language", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  時間割 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgClassSet_lblMsg_Timetable() As String
            Get
                Return ResourceManager.GetString("dlgClassSet_lblMsg_Timetable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  入力した情報で上書きしますか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_dlgConfirm_Overwrite() As String
            Get
                Return ResourceManager.GetString("dlgStartup_dlgConfirm_Overwrite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アップロードに失敗しました。ネットワーク状態を確認してください。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_dlgConfirm_UpdateNG() As String
            Get
                Return ResourceManager.GetString("dlgStartup_dlgConfirm_UpdateNG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アップロードが完了しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_dlgConfirm_UpdateOK() As String
            Get
                Return ResourceManager.GetString("dlgStartup_dlgConfirm_UpdateOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  自己ビデオで表示する2画面目を接続している場合は、
        '''このメッセージが必ず表示されます。
        '''特に問題はないので「ＯＫ」を押して下さい
        ''' に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_dlgOK_Usb() As String
            Get
                Return ResourceManager.GetString("dlgStartup_dlgOK_Usb", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  USBメモリ等へのコピーに失敗しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_dlgOK_UsbSaveNG() As String
            Get
                Return ResourceManager.GetString("dlgStartup_dlgOK_UsbSaveNG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  USBメモリ等へコピーが完了しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_dlgOK_UsbSaveOK() As String
            Get
                Return ResourceManager.GetString("dlgStartup_dlgOK_UsbSaveOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ログインＩＤ に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_lblMsg_Id() As String
            Get
                Return ResourceManager.GetString("dlgStartup_lblMsg_Id", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  サーバーＩＰ に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_lblMsg_Ip() As String
            Get
                Return ResourceManager.GetString("dlgStartup_lblMsg_Ip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  生徒ログイン に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStartup_Text() As String
            Get
                Return ResourceManager.GetString("dlgStartup_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  継続 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStuDetail_grdKifu_ColContinue() As String
            Get
                Return ResourceManager.GetString("dlgStuDetail_grdKifu_ColContinue", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検討棋譜 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStuDetail_grdKifu_ColKento() As String
            Get
                Return ResourceManager.GetString("dlgStuDetail_grdKifu_ColKento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  講義棋譜 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStuDetail_grdKifu_ColLecture() As String
            Get
                Return ResourceManager.GetString("dlgStuDetail_grdKifu_ColLecture", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  参考棋譜 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStuDetail_grdKifu_ColRef() As String
            Get
                Return ResourceManager.GetString("dlgStuDetail_grdKifu_ColRef", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  e-mail に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStuSet_lblMsg_Mail() As String
            Get
                Return ResourceManager.GetString("dlgStuSet_lblMsg_Mail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  名前 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgStuSet_lblMsg_Name() As String
            Get
                Return ResourceManager.GetString("dlgStuSet_lblMsg_Name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  全員 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgTeaContact_cmbTo_All() As String
            Get
                Return ResourceManager.GetString("dlgTeaContact_cmbTo_All", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  メール送信に失敗しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgTeaContact_dlgOK_SendNG() As String
            Get
                Return ResourceManager.GetString("dlgTeaContact_dlgOK_SendNG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  メール送信しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgTeaContact_dlgOK_SendOK() As String
            Get
                Return ResourceManager.GetString("dlgTeaContact_dlgOK_SendOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  囲碁クラブ に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property dlgTeaContact_txtSubject() As String
            Get
                Return ResourceManager.GetString("dlgTeaContact_txtSubject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  参考棋譜 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmBase_dlgKifuRef_Text() As String
            Get
                Return ResourceManager.GetString("frmBase_dlgKifuRef_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  終了してよろしいですか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainStu_dlgConfirm_Leave() As String
            Get
                Return ResourceManager.GetString("frmMainStu_dlgConfirm_Leave", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  参考棋譜受信 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainStu_dlgKifuRef_Text() As String
            Get
                Return ResourceManager.GetString("frmMainStu_dlgKifuRef_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  参考 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainStu_grdKifu_ColRef() As String
            Get
                Return ResourceManager.GetString("frmMainStu_grdKifu_ColRef", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  gggggggggggggg に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainStu_rtxMessage() As String
            Get
                Return ResourceManager.GetString("frmMainStu_rtxMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  全員 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_cmbStudent_All() As String
            Get
                Return ResourceManager.GetString("frmMainTea_cmbStudent_All", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  囲碁クラブを終了してよろしいですか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_dlgConfirm_Leave() As String
            Get
                Return ResourceManager.GetString("frmMainTea_dlgConfirm_Leave", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  対局を中断しますか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_dlgConfirm_Terminate() As String
            Get
                Return ResourceManager.GetString("frmMainTea_dlgConfirm_Terminate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  参考棋譜送信 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_dlgKifuRef_Text() As String
            Get
                Return ResourceManager.GetString("frmMainTea_dlgKifuRef_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  対局を開始していません に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_dlgOK_NoneGame() As String
            Get
                Return ResourceManager.GetString("frmMainTea_dlgOK_NoneGame", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  対局結果は拒否されました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_dlgOK_ResultRefused() As String
            Get
                Return ResourceManager.GetString("frmMainTea_dlgOK_ResultRefused", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  注目開始 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_grdStu_ColAttnStart() As String
            Get
                Return ResourceManager.GetString("frmMainTea_grdStu_ColAttnStart", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  注目解除 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_grdStu_ColAttnStop() As String
            Get
                Return ResourceManager.GetString("frmMainTea_grdStu_ColAttnStop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  詳細 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_grdStu_ColDetail() As String
            Get
                Return ResourceManager.GetString("frmMainTea_grdStu_ColDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  終局->新規 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_grdStu_ColGameNew() As String
            Get
                Return ResourceManager.GetString("frmMainTea_grdStu_ColGameNew", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  中断再開 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_grdStu_ColGameTermi() As String
            Get
                Return ResourceManager.GetString("frmMainTea_grdStu_ColGameTermi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検討開始 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_grdStu_ColKento() As String
            Get
                Return ResourceManager.GetString("frmMainTea_grdStu_ColKento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  全員 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmMainTea_rtxMessage_All() As String
            Get
                Return ResourceManager.GetString("frmMainTea_rtxMessage_All", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択してください に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_cmbRank() As String
            Get
                Return ResourceManager.GetString("frmStartup_cmbRank", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  クラスの情報を削除しますか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgConfirm_ClassDel() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgConfirm_ClassDel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  既に登録されている棋譜を上書きしますか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgConfirm_Kifu_Overwrite() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgConfirm_Kifu_Overwrite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  情報を削除しますか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgConfirm_Save() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgConfirm_Save", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  生徒の情報を削除しますか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgConfirm_StuDel() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgConfirm_StuDel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ↓リストから削除する生徒を選択してください に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgConfirm_StuDelPre() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgConfirm_StuDelPre", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  入力した情報で上書きしますか? に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgConfirm_UserInfo_Overwrite() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgConfirm_UserInfo_Overwrite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Email形式が正しくありません に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_EmailValid() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_EmailValid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アップロードが完了しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_Kifu_UpdateOK() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_Kifu_UpdateOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  USBメモリ等へのコピーに失敗しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_Kifu_UsbSaveNG() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_Kifu_UsbSaveNG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  メールの設定を行ってください に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_Mailbox() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_Mailbox", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  送信時にエラーが発生しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_MailNG() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_MailNG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  送信が完了しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_MailOK() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_MailOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  自己ビデオで表示する2画面目を接続している場合は、
        '''このメッセージが必ず表示されます。
        '''特に問題はないので「ＯＫ」を押して下さい
        ''' に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_Usb() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_Usb", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アップロードが完了しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_UserInfo_UpdateOK() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_UserInfo_UpdateOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  USBメモリ等へのコピーに失敗しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_UserInfo_UsbSaveNG() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_UserInfo_UsbSaveNG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  USBメモリ等へコピーが完了しました に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_dlgOK_UserInfo_UsbSaveOK() As String
            Get
                Return ResourceManager.GetString("frmStartup_dlgOK_UserInfo_UsbSaveOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  連絡 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_grdClass_ColContact() As String
            Get
                Return ResourceManager.GetString("frmStartup_grdClass_ColContact", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  編集 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_grdClass_ColEdit() As String
            Get
                Return ResourceManager.GetString("frmStartup_grdClass_ColEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  入室 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_grdClass_ColEnter() As String
            Get
                Return ResourceManager.GetString("frmStartup_grdClass_ColEnter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  編集 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_grdStu_ColEdit() As String
            Get
                Return ResourceManager.GetString("frmStartup_grdStu_ColEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  秋季囲碁研修会の連絡ツールです。この度、メールアドレスに変更がある方は、下記の情報を全て入力してください に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_MailContents() As String
            Get
                Return ResourceManager.GetString("frmStartup_MailContents", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  秋季囲碁研修会の連絡ツール、メールアドレス変更のお知らせ に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_MailSubject() As String
            Get
                Return ResourceManager.GetString("frmStartup_MailSubject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  クラス設定 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_Text() As String
            Get
                Return ResourceManager.GetString("frmStartup_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  gggggggggggggg に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_txtEmail() As String
            Get
                Return ResourceManager.GetString("frmStartup_txtEmail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  あ に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_txtFirstName() As String
            Get
                Return ResourceManager.GetString("frmStartup_txtFirstName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  姓 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_txtLastName() As String
            Get
                Return ResourceManager.GetString("frmStartup_txtLastName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ポート番号 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_txtPort() As String
            Get
                Return ResourceManager.GetString("frmStartup_txtPort", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  サーバー名 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_txtServer() As String
            Get
                Return ResourceManager.GetString("frmStartup_txtServer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  login id に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property frmStartup_txtUser() As String
            Get
                Return ResourceManager.GetString("frmStartup_txtUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  女 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property Gender_Female() As String
            Get
                Return ResourceManager.GetString("Gender_Female", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  男 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property Gender_Male() As String
            Get
                Return ResourceManager.GetString("Gender_Male", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  通常 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property StudentType0() As String
            Get
                Return ResourceManager.GetString("StudentType0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  AG に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property StudentType1() As String
            Get
                Return ResourceManager.GetString("StudentType1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  科学研究 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property StudentType2() As String
            Get
                Return ResourceManager.GetString("StudentType2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  囲碁クラブ にして下さい に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend Shared ReadOnly Property SystemName() As String
            Get
                Return ResourceManager.GetString("SystemName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
