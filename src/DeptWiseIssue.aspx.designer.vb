Option Strict On
Option Explicit On

Partial Public Class Indent_DeptWiseIssue

    '''<summary>
    '''Head1 control.
    '''</summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''divLoadMessage control.
    '''</summary>
    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''hdnSrcSlno control.
    '''</summary>
    Protected WithEvents hdnSrcSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''titledisplay control.
    '''</summary>
    Protected WithEvents titledisplay As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hdnPageState control.
    '''</summary>
    Protected WithEvents hdnPageState As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnEdtDbSerialNo control.
    '''</summary>
    Protected WithEvents hdnEdtDbSerialNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnRequsetFrom control.
    '''</summary>
    Protected WithEvents hdnRequsetFrom As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnOutletCode control.
    '''</summary>
    Protected WithEvents hdnOutletCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnReqDocId control.
    '''</summary>
    Protected WithEvents hdnReqDocId As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnReqType control.
    '''</summary>
    Protected WithEvents hdnReqType As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnReqtBy control.
    '''</summary>
    Protected WithEvents hdnReqtBy As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnPriority control.
    '''</summary>
    Protected WithEvents hdnPriority As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnReqTo control.
    '''</summary>
    Protected WithEvents hdnReqTo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnReqFrom control.
    '''</summary>
    Protected WithEvents hdnReqFrom As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnPharCode control.
    '''</summary>
    Protected WithEvents hdnPharCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnStoreCode control.
    '''</summary>
    Protected WithEvents hdnStoreCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnActionState control.
    '''</summary>
    Protected WithEvents hdnActionState As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''div_date control.
    '''</summary>
    Protected WithEvents div_date As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''div_Clinic control.
    '''</summary>
    Protected WithEvents div_Clinic As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''div_Issuedby control.
    '''</summary>
    Protected WithEvents div_Issuedby As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''ddlClinic control.
    '''</summary>
    Protected WithEvents ddlClinic As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''div_FromOutlet control.
    '''</summary>
    Protected WithEvents div_FromOutlet As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''ddlOutlet control.
    '''</summary>
    Protected WithEvents ddlOutlet As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txt_ReceivedBy control.
    '''</summary>
    Protected WithEvents txt_ReceivedBy As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''div_amount control.
    '''</summary>
    Protected WithEvents div_amount As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RptrDeptIssueTable control.
    '''</summary>
    Protected WithEvents RptrDeptIssueTable As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''divItemList control.
    '''</summary>
    Protected WithEvents divItemList As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtFDate control.
    '''</summary>
    Protected WithEvents txtFDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtTDate control.
    '''</summary>
    Protected WithEvents txtTDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''ddlSearchClinic control.
    '''</summary>
    Protected WithEvents ddlSearchClinic As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''ddlSearchOutlet control.
    '''</summary>
    Protected WithEvents ddlSearchOutlet As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtDocId control.
    '''</summary>
    Protected WithEvents txtDocId As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''ImgPendingSearch control.
    '''</summary>
    Protected WithEvents ImgPendingSearch As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''RptrStoreReqHistory control.
    '''</summary>
    Protected WithEvents RptrStoreReqHistory As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''divItemSearh control.
    '''</summary>
    Protected WithEvents divItemSearh As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btnPrint control.
    '''</summary>
    Protected WithEvents btnPrint As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnDelivery control.
    '''</summary>
    Protected WithEvents btnDelivery As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''viewList control.
    '''</summary>
    Protected WithEvents viewList As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''SaveButton control.
    '''</summary>
    Protected WithEvents SaveButton As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnSave control.
    '''</summary>
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''BackButton control.
    '''</summary>
    Protected WithEvents BackButton As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnCancel control.
    '''</summary>
    Protected WithEvents BtnCancel As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnReset control.
    '''</summary>
    Protected WithEvents btnReset As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btSplitByBatch control.
    '''</summary>
    Protected WithEvents btSplitByBatch As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''MsgButton control.
    '''</summary>
    Protected WithEvents MsgButton As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''hdnSerial control.
    '''</summary>
    Protected WithEvents hdnSerial As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdntype control.
    '''</summary>
    Protected WithEvents hdntype As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdn_imcSlno control.
    '''</summary>
    Protected WithEvents hdn_imcSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdn_delete control.
    '''</summary>
    Protected WithEvents hdn_delete As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''hdnOutType control.
    '''</summary>
    Protected WithEvents hdnOutType As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidetamount control.
    '''</summary>
    Protected WithEvents hidetamount As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''divDisplay control.
    '''</summary>
    Protected WithEvents divDisplay As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''divDeliveryChallan control.
    '''</summary>
    Protected WithEvents divDeliveryChallan As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''StoreRequisition control.
    '''</summary>
    Protected WithEvents StoreRequisition As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
