Namespace My.Resources

    'The strongly typed resources of GarnoNor (My Project\Resources.resx), in the form that
    'StronglyTypedResourceBuilder generates: each string's text is its own key, each image a
    'blank placeholder.
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GarnoNor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Applications() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Applications", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_32", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_321() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_321", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property applications_321() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("applications_321", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_back_322b() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_back_322b", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_backc_323() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_backc_323", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_forward_321() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_forward_321", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_forward_322() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_forward_322", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copy_32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copy_32", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_321() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_321", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property documents_321() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("documents_321", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_mail() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_mail", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property home_32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("home_32", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property print_32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("print_32", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save_32", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property trash_321() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trash_321", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property undo_32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_32", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property undo_321() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_321", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 個欄位() As String
            Get
                Return ResourceManager.GetString("個欄位", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 備註() As String
            Get
                Return ResourceManager.GetString("備註", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 原庫存數() As String
            Get
                Return ResourceManager.GetString("原庫存數", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 單位() As String
            Get
                Return ResourceManager.GetString("單位", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 單據編號() As String
            Get
                Return ResourceManager.GetString("單據編號", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 對象() As String
            Get
                Return ResourceManager.GetString("對象", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 差值() As String
            Get
                Return ResourceManager.GetString("差值", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 待核准() As String
            Get
                Return ResourceManager.GetString("待核准", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 您仍然確定要將() As String
            Get
                Return ResourceManager.GetString("您仍然確定要將", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 您的實體發票就一定要作廢() As String
            Get
                Return ResourceManager.GetString("您的實體發票就一定要作廢", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 您的訊息已經發送成功() As String
            Get
                Return ResourceManager.GetString("您的訊息已經發送成功", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 手開發票不需要列印() As String
            Get
                Return ResourceManager.GetString("手開發票不需要列印", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 採購單號() As String
            Get
                Return ResourceManager.GetString("採購單號", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 日期格式錯誤() As String
            Get
                Return ResourceManager.GetString("日期格式錯誤", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 明細的欄位所輸入的資料不合法或錯誤() As String
            Get
                Return ResourceManager.GetString("明細的欄位所輸入的資料不合法或錯誤", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 本張發票已經列印過了是否重新列印() As String
            Get
                Return ResourceManager.GetString("本張發票已經列印過了是否重新列印", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 本張發票本來就已經作廢不需要重新作廢() As String
            Get
                Return ResourceManager.GetString("本張發票本來就已經作廢不需要重新作廢", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 本筆採購單已經申請過了是否再次發出申請() As String
            Get
                Return ResourceManager.GetString("本筆採購單已經申請過了是否再次發出申請", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 此筆採購單已經核准過了不需要再次申請() As String
            Get
                Return ResourceManager.GetString("此筆採購單已經核准過了不需要再次申請", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 清除完畢() As String
            Get
                Return ResourceManager.GetString("清除完畢", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 產品() As String
            Get
                Return ResourceManager.GetString("產品", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 產品代號() As String
            Get
                Return ResourceManager.GetString("產品代號", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 產品名稱() As String
            Get
                Return ResourceManager.GetString("產品名稱", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 留言對象或是內容不可以是空白() As String
            Get
                Return ResourceManager.GetString("留言對象或是內容不可以是空白", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 留言時間() As String
            Get
                Return ResourceManager.GetString("留言時間", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 留言者() As String
            Get
                Return ResourceManager.GetString("留言者", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 發票作廢後將無法回復() As String
            Get
                Return ResourceManager.GetString("發票作廢後將無法回復", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 發票日期欄位必須輸入() As String
            Get
                Return ResourceManager.GetString("發票日期欄位必須輸入", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 發票簿欄位必須輸入() As String
            Get
                Return ResourceManager.GetString("發票簿欄位必須輸入", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 發票號碼欄位必須輸入() As String
            Get
                Return ResourceManager.GetString("發票號碼欄位必須輸入", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 發票號碼重複() As String
            Get
                Return ResourceManager.GetString("發票號碼重複", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 盤點單號() As String
            Get
                Return ResourceManager.GetString("盤點單號", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 確定放棄此次編輯() As String
            Get
                Return ResourceManager.GetString("確定放棄此次編輯", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 確定要將() As String
            Get
                Return ResourceManager.GetString("確定要將", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 確定要清除這些歷史訊息() As String
            Get
                Return ResourceManager.GetString("確定要清除這些歷史訊息", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 稅別欄位必須輸入() As String
            Get
                Return ResourceManager.GetString("稅別欄位必須輸入", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 筆記錄() As String
            Get
                Return ResourceManager.GetString("筆記錄", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 系統錯誤訊息() As String
            Get
                Return ResourceManager.GetString("系統錯誤訊息", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 規格() As String
            Get
                Return ResourceManager.GetString("規格", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 訊息內容() As String
            Get
                Return ResourceManager.GetString("訊息內容", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 說明() As String
            Get
                Return ResourceManager.GetString("說明", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 調整單號() As String
            Get
                Return ResourceManager.GetString("調整單號", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 調整後數量() As String
            Get
                Return ResourceManager.GetString("調整後數量", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 請按Esc鍵來取消明細的編輯或輸入一個正確且合法的資料() As String
            Get
                Return ResourceManager.GetString("請按Esc鍵來取消明細的編輯或輸入一個正確且合法的資料", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 請選擇要加入的姓名() As String
            Get
                Return ResourceManager.GetString("請選擇要加入的姓名", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 費用() As String
            Get
                Return ResourceManager.GetString("費用", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 資料尚未儲存() As String
            Get
                Return ResourceManager.GetString("資料尚未儲存", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 資料尚未儲存仍要離開本作業嗎() As String
            Get
                Return ResourceManager.GetString("資料尚未儲存仍要離開本作業嗎", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 資料未儲存() As String
            Get
                Return ResourceManager.GetString("資料未儲存", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 這張發票作廢嗎() As String
            Get
                Return ResourceManager.GetString("這張發票作廢嗎", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 開單日期() As String
            Get
                Return ResourceManager.GetString("開單日期", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 閱讀時間() As String
            Get
                Return ResourceManager.GetString("閱讀時間", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 項次() As String
            Get
                Return ResourceManager.GetString("項次", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
