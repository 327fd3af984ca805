namespace NTSApp
{
    partial class NTSAppMainFrm
    {
        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows 窗体设计器生成的代码

        /// <summary>
        /// 设计器支持所需的方法 - 不要
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.FileMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SaveSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SaveAsSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.LineEditSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ExportExcelSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ExitSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.COMMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SetSerialParamSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.DownloadSubItem_COM = new System.Windows.Forms.ToolStripMenuItem();
            this.DownloadCoordSubItem_COM = new System.Windows.Forms.ToolStripMenuItem();
            this.DownloadRAWSubItem_COM = new System.Windows.Forms.ToolStripMenuItem();
            this.UploadSubItem_COM = new System.Windows.Forms.ToolStripMenuItem();
            this.UploadCoordSubItem_COM = new System.Windows.Forms.ToolStripMenuItem();
            this.UploadCodeSubItem_COM = new System.Windows.Forms.ToolStripMenuItem();
            this.UploadHALSubItem_COM = new System.Windows.Forms.ToolStripMenuItem();
            this.UploadVCLSubItem_COM = new System.Windows.Forms.ToolStripMenuItem();
            this.USBMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.NTS310_USB = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenFileSubItem_310_USB = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenRAWSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenPTSSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenHALSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenVCLSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenLIBSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.SaveFileSubItem_310_USB = new System.Windows.Forms.ToolStripMenuItem();
            this.SavePTSSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator8 = new System.Windows.Forms.ToolStripSeparator();
            this.SaveHALSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.SaveVCLSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator9 = new System.Windows.Forms.ToolStripSeparator();
            this.SaveLIBSubItem_310 = new System.Windows.Forms.ToolStripMenuItem();
            this.NTS330RM_USB = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenFileSubItem_330RM_USB = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenRAWSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenPTSSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenHALSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenVCLSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenCODSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.SaveFileSubItem_330RM_USB = new System.Windows.Forms.ToolStripMenuItem();
            this.SavePTSSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.SaveHALSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.SaveVCLSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator7 = new System.Windows.Forms.ToolStripSeparator();
            this.SaveLIBSubItem_330RM = new System.Windows.Forms.ToolStripMenuItem();
            this.CoordConvertMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ConverSelfSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ConverSelfSubItem_1 = new System.Windows.Forms.ToolStripMenuItem();
            this.ConverSelfSubItem_2 = new System.Windows.Forms.ToolStripMenuItem();
            this.ConverSelfSubItem_3 = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.CASSSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CASSSubItem_1 = new System.Windows.Forms.ToolStripMenuItem();
            this.CASSSubItem_2 = new System.Windows.Forms.ToolStripMenuItem();
            this.CASSSubItem_3 = new System.Windows.Forms.ToolStripMenuItem();
            this.DXFSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.DXFSubItem_1 = new System.Windows.Forms.ToolStripMenuItem();
            this.DXFSubItem_2 = new System.Windows.Forms.ToolStripMenuItem();
            this.DXFSubItem_3 = new System.Windows.Forms.ToolStripMenuItem();
            this.SurveyMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RAWConvertHVSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator6 = new System.Windows.Forms.ToolStripSeparator();
            this.RAWConvert2CfgMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RAWConverSelfMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.HelpMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AboutSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.LanguageSubItem = new System.Windows.Forms.ToolStripMenuItem();
            this.richTextBox = new System.Windows.Forms.RichTextBox();
            this.menuStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.FileMenuItem,
            this.COMMenuItem,
            this.USBMenuItem,
            this.CoordConvertMenuItem,
            this.SurveyMenuItem,
            this.HelpMenuItem});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(592, 24);
            this.menuStrip1.TabIndex = 0;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // FileMenuItem
            // 
            this.FileMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.OpenSubItem,
            this.SaveSubItem,
            this.SaveAsSubItem,
            this.LineEditSubItem,
            this.ExportExcelSubItem,
            this.ExitSubItem});
            this.FileMenuItem.Name = "FileMenuItem";
            this.FileMenuItem.Size = new System.Drawing.Size(41, 20);
            this.FileMenuItem.Text = "文件";
            // 
            // OpenSubItem
            // 
            this.OpenSubItem.Name = "OpenSubItem";
            this.OpenSubItem.Size = new System.Drawing.Size(148, 22);
            this.OpenSubItem.Text = "打开";
            this.OpenSubItem.Click += new System.EventHandler(this.OpenSubItem_Click);
            // 
            // SaveSubItem
            // 
            this.SaveSubItem.Name = "SaveSubItem";
            this.SaveSubItem.Size = new System.Drawing.Size(148, 22);
            this.SaveSubItem.Text = "保存";
            this.SaveSubItem.Click += new System.EventHandler(this.SaveMenuItem_Click);
            // 
            // SaveAsSubItem
            // 
            this.SaveAsSubItem.Name = "SaveAsSubItem";
            this.SaveAsSubItem.Size = new System.Drawing.Size(148, 22);
            this.SaveAsSubItem.Text = "另存为";
            this.SaveAsSubItem.Click += new System.EventHandler(this.SaveAsSubItem_Click);
            // 
            // LineEditSubItem
            // 
            this.LineEditSubItem.Name = "LineEditSubItem";
            this.LineEditSubItem.Size = new System.Drawing.Size(148, 22);
            this.LineEditSubItem.Text = "编辑定线数据";
            this.LineEditSubItem.Click += new System.EventHandler(this.EditLineSubItem_Click);
            // 
            // ExportExcelSubItem
            // 
            this.ExportExcelSubItem.Name = "ExportExcelSubItem";
            this.ExportExcelSubItem.Size = new System.Drawing.Size(148, 22);
            this.ExportExcelSubItem.Text = "导出Excel文件";
            this.ExportExcelSubItem.Click += new System.EventHandler(this.ExportExcelSubItem_Click);
            // 
            // ExitSubItem
            // 
            this.ExitSubItem.Name = "ExitSubItem";
            this.ExitSubItem.Size = new System.Drawing.Size(148, 22);
            this.ExitSubItem.Text = "退出";
            this.ExitSubItem.Click += new System.EventHandler(this.ExitMenuItem_Click);
            // 
            // COMMenuItem
            // 
            this.COMMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.SetSerialParamSubItem,
            this.toolStripSeparator2,
            this.DownloadSubItem_COM,
            this.UploadSubItem_COM});
            this.COMMenuItem.Name = "COMMenuItem";
            this.COMMenuItem.Size = new System.Drawing.Size(71, 20);
            this.COMMenuItem.Text = "通讯(COM)";
            // 
            // SetSerialParamSubItem
            // 
            this.SetSerialParamSubItem.Name = "SetSerialParamSubItem";
            this.SetSerialParamSubItem.Size = new System.Drawing.Size(166, 22);
            this.SetSerialParamSubItem.Text = "设置串口通讯参数";
            this.SetSerialParamSubItem.Click += new System.EventHandler(this.SetSerialParamSubItem_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(163, 6);
            // 
            // DownloadSubItem_COM
            // 
            this.DownloadSubItem_COM.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.DownloadCoordSubItem_COM,
            this.DownloadRAWSubItem_COM});
            this.DownloadSubItem_COM.Name = "DownloadSubItem_COM";
            this.DownloadSubItem_COM.Size = new System.Drawing.Size(166, 22);
            this.DownloadSubItem_COM.Text = "全站仪 > 计算机";
            // 
            // DownloadCoordSubItem_COM
            // 
            this.DownloadCoordSubItem_COM.Name = "DownloadCoordSubItem_COM";
            this.DownloadCoordSubItem_COM.Size = new System.Drawing.Size(118, 22);
            this.DownloadCoordSubItem_COM.Text = "坐标数据";
            this.DownloadCoordSubItem_COM.Click += new System.EventHandler(this.DownloadCoordSubItem_COM_Click);
            // 
            // DownloadRAWSubItem_COM
            // 
            this.DownloadRAWSubItem_COM.Name = "DownloadRAWSubItem_COM";
            this.DownloadRAWSubItem_COM.Size = new System.Drawing.Size(118, 22);
            this.DownloadRAWSubItem_COM.Text = "测量数据";
            this.DownloadRAWSubItem_COM.Click += new System.EventHandler(this.DownloadCodeSubItem_COM_Click);
            // 
            // UploadSubItem_COM
            // 
            this.UploadSubItem_COM.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.UploadCoordSubItem_COM,
            this.UploadCodeSubItem_COM,
            this.UploadHALSubItem_COM,
            this.UploadVCLSubItem_COM});
            this.UploadSubItem_COM.Name = "UploadSubItem_COM";
            this.UploadSubItem_COM.Size = new System.Drawing.Size(166, 22);
            this.UploadSubItem_COM.Text = "计算机 > 全站仪";
            // 
            // UploadCoordSubItem_COM
            // 
            this.UploadCoordSubItem_COM.Name = "UploadCoordSubItem_COM";
            this.UploadCoordSubItem_COM.Size = new System.Drawing.Size(142, 22);
            this.UploadCoordSubItem_COM.Text = "坐标数据";
            this.UploadCoordSubItem_COM.Click += new System.EventHandler(this.UploadCoordSubItem_COM_Click);
            // 
            // UploadCodeSubItem_COM
            // 
            this.UploadCodeSubItem_COM.Name = "UploadCodeSubItem_COM";
            this.UploadCodeSubItem_COM.Size = new System.Drawing.Size(142, 22);
            this.UploadCodeSubItem_COM.Text = "编码数据";
            this.UploadCodeSubItem_COM.Click += new System.EventHandler(this.UploadCodeSubItem_COM_Click);
            // 
            // UploadHALSubItem_COM
            // 
            this.UploadHALSubItem_COM.Name = "UploadHALSubItem_COM";
            this.UploadHALSubItem_COM.Size = new System.Drawing.Size(142, 22);
            this.UploadHALSubItem_COM.Text = "水平定线数据";
            this.UploadHALSubItem_COM.Click += new System.EventHandler(this.UploadHALSubItem_COM_Click);
            // 
            // UploadVCLSubItem_COM
            // 
            this.UploadVCLSubItem_COM.Name = "UploadVCLSubItem_COM";
            this.UploadVCLSubItem_COM.Size = new System.Drawing.Size(142, 22);
            this.UploadVCLSubItem_COM.Text = "垂直定线数据";
            this.UploadVCLSubItem_COM.Click += new System.EventHandler(this.UploadVCLSubItem_COM_Click);
            // 
            // USBMenuItem
            // 
            this.USBMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.NTS310_USB,
            this.NTS330RM_USB});
            this.USBMenuItem.Name = "USBMenuItem";
            this.USBMenuItem.Size = new System.Drawing.Size(59, 20);
            this.USBMenuItem.Text = "USB操作";
            // 
            // NTS310_USB
            // 
            this.NTS310_USB.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.OpenFileSubItem_310_USB,
            this.SaveFileSubItem_310_USB});
            this.NTS310_USB.Name = "NTS310_USB";
            this.NTS310_USB.Size = new System.Drawing.Size(152, 22);
            this.NTS310_USB.Text = "310/330";
            // 
            // OpenFileSubItem_310_USB
            // 
            this.OpenFileSubItem_310_USB.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.OpenRAWSubItem_310,
            this.OpenPTSSubItem_310,
            this.OpenHALSubItem_310,
            this.OpenVCLSubItem_310,
            this.OpenLIBSubItem_310});
            this.OpenFileSubItem_310_USB.Name = "OpenFileSubItem_310_USB";
            this.OpenFileSubItem_310_USB.Size = new System.Drawing.Size(152, 22);
            this.OpenFileSubItem_310_USB.Text = "打开文件";
            // 
            // OpenRAWSubItem_310
            // 
            this.OpenRAWSubItem_310.Name = "OpenRAWSubItem_310";
            this.OpenRAWSubItem_310.Size = new System.Drawing.Size(208, 22);
            this.OpenRAWSubItem_310.Text = "打开*.RAW(测量数据文件)";
            this.OpenRAWSubItem_310.Click += new System.EventHandler(this.OpenRAWSubItem_310_Click);
            // 
            // OpenPTSSubItem_310
            // 
            this.OpenPTSSubItem_310.Name = "OpenPTSSubItem_310";
            this.OpenPTSSubItem_310.Size = new System.Drawing.Size(208, 22);
            this.OpenPTSSubItem_310.Text = "打开*.PTS(坐标数据文件)";
            this.OpenPTSSubItem_310.Click += new System.EventHandler(this.OpenPTSSubItem_310_Click);
            // 
            // OpenHALSubItem_310
            // 
            this.OpenHALSubItem_310.Name = "OpenHALSubItem_310";
            this.OpenHALSubItem_310.Size = new System.Drawing.Size(208, 22);
            this.OpenHALSubItem_310.Text = "打开*.HAL(水平定线文件)";
            this.OpenHALSubItem_310.Click += new System.EventHandler(this.OpenHALSubItem_310_Click);
            // 
            // OpenVCLSubItem_310
            // 
            this.OpenVCLSubItem_310.Name = "OpenVCLSubItem_310";
            this.OpenVCLSubItem_310.Size = new System.Drawing.Size(208, 22);
            this.OpenVCLSubItem_310.Text = "打开*.VCL(垂直定线文件)";
            this.OpenVCLSubItem_310.Click += new System.EventHandler(this.OpenVCLSubItem_310_Click);
            // 
            // OpenLIBSubItem_310
            // 
            this.OpenLIBSubItem_310.Name = "OpenLIBSubItem_310";
            this.OpenLIBSubItem_310.Size = new System.Drawing.Size(208, 22);
            this.OpenLIBSubItem_310.Text = "打开*.LIB(编码数据文件)";
            this.OpenLIBSubItem_310.Click += new System.EventHandler(this.OpenLIBSubItem_310_Click);
            // 
            // SaveFileSubItem_310_USB
            // 
            this.SaveFileSubItem_310_USB.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.SavePTSSubItem_310,
            this.toolStripSeparator8,
            this.SaveHALSubItem_310,
            this.SaveVCLSubItem_310,
            this.toolStripSeparator9,
            this.SaveLIBSubItem_310});
            this.SaveFileSubItem_310_USB.Name = "SaveFileSubItem_310_USB";
            this.SaveFileSubItem_310_USB.Size = new System.Drawing.Size(152, 22);
            this.SaveFileSubItem_310_USB.Text = "保存文件";
            // 
            // SavePTSSubItem_310
            // 
            this.SavePTSSubItem_310.Name = "SavePTSSubItem_310";
            this.SavePTSSubItem_310.Size = new System.Drawing.Size(152, 22);
            this.SavePTSSubItem_310.Text = "*.txt > *.PTS";
            this.SavePTSSubItem_310.Click += new System.EventHandler(this.SavePTSSubItem_310_Click);
            // 
            // toolStripSeparator8
            // 
            this.toolStripSeparator8.Name = "toolStripSeparator8";
            this.toolStripSeparator8.Size = new System.Drawing.Size(149, 6);
            // 
            // SaveHALSubItem_310
            // 
            this.SaveHALSubItem_310.Name = "SaveHALSubItem_310";
            this.SaveHALSubItem_310.Size = new System.Drawing.Size(152, 22);
            this.SaveHALSubItem_310.Text = "*.txt > *.HAL";
            this.SaveHALSubItem_310.Click += new System.EventHandler(this.SaveHALSubItem_310_Click);
            // 
            // SaveVCLSubItem_310
            // 
            this.SaveVCLSubItem_310.Name = "SaveVCLSubItem_310";
            this.SaveVCLSubItem_310.Size = new System.Drawing.Size(152, 22);
            this.SaveVCLSubItem_310.Text = "*.txt > *.VCL";
            this.SaveVCLSubItem_310.Click += new System.EventHandler(this.SaveVCLSubItem_310_Click);
            // 
            // toolStripSeparator9
            // 
            this.toolStripSeparator9.Name = "toolStripSeparator9";
            this.toolStripSeparator9.Size = new System.Drawing.Size(149, 6);
            // 
            // SaveLIBSubItem_310
            // 
            this.SaveLIBSubItem_310.Name = "SaveLIBSubItem_310";
            this.SaveLIBSubItem_310.Size = new System.Drawing.Size(152, 22);
            this.SaveLIBSubItem_310.Text = "*.txt > *.LIB";
            this.SaveLIBSubItem_310.Click += new System.EventHandler(this.SaveLIBSubItem_310_Click);
            // 
            // NTS330RM_USB
            // 
            this.NTS330RM_USB.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.OpenFileSubItem_330RM_USB,
            this.SaveFileSubItem_330RM_USB});
            this.NTS330RM_USB.Name = "NTS330RM_USB";
            this.NTS330RM_USB.Size = new System.Drawing.Size(152, 22);
            this.NTS330RM_USB.Text = "330RM";
            // 
            // OpenFileSubItem_330RM_USB
            // 
            this.OpenFileSubItem_330RM_USB.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.OpenRAWSubItem_330RM,
            this.OpenPTSSubItem_330RM,
            this.OpenHALSubItem_330RM,
            this.OpenVCLSubItem_330RM,
            this.OpenCODSubItem_330RM});
            this.OpenFileSubItem_330RM_USB.Name = "OpenFileSubItem_330RM_USB";
            this.OpenFileSubItem_330RM_USB.Size = new System.Drawing.Size(152, 22);
            this.OpenFileSubItem_330RM_USB.Text = "打开文件";
            // 
            // OpenRAWSubItem_330RM
            // 
            this.OpenRAWSubItem_330RM.Name = "OpenRAWSubItem_330RM";
            this.OpenRAWSubItem_330RM.Size = new System.Drawing.Size(208, 22);
            this.OpenRAWSubItem_330RM.Text = "打开*.RAW(测量数据文件)";
            this.OpenRAWSubItem_330RM.Click += new System.EventHandler(this.OpenRAWSubItem_330RM_Click);
            // 
            // OpenPTSSubItem_330RM
            // 
            this.OpenPTSSubItem_330RM.Name = "OpenPTSSubItem_330RM";
            this.OpenPTSSubItem_330RM.Size = new System.Drawing.Size(208, 22);
            this.OpenPTSSubItem_330RM.Text = "打开*.PTS(坐标数据文件)";
            this.OpenPTSSubItem_330RM.Click += new System.EventHandler(this.OpenPTSSubItem_330RM_Click);
            // 
            // OpenHALSubItem_330RM
            // 
            this.OpenHALSubItem_330RM.Name = "OpenHALSubItem_330RM";
            this.OpenHALSubItem_330RM.Size = new System.Drawing.Size(208, 22);
            this.OpenHALSubItem_330RM.Text = "打开*.HAL(水平定线文件)";
            this.OpenHALSubItem_330RM.Click += new System.EventHandler(this.OpenHALSubItem_330RM_Click);
            // 
            // OpenVCLSubItem_330RM
            // 
            this.OpenVCLSubItem_330RM.Name = "OpenVCLSubItem_330RM";
            this.OpenVCLSubItem_330RM.Size = new System.Drawing.Size(208, 22);
            this.OpenVCLSubItem_330RM.Text = "打开*.VCL(垂直定线文件)";
            this.OpenVCLSubItem_330RM.Click += new System.EventHandler(this.OpenVCLSubItem_330RM_Click);
            // 
            // OpenCODSubItem_330RM
            // 
            this.OpenCODSubItem_330RM.Name = "OpenCODSubItem_330RM";
            this.OpenCODSubItem_330RM.Size = new System.Drawing.Size(208, 22);
            this.OpenCODSubItem_330RM.Text = "打开*.COD(编码数据文件)";
            this.OpenCODSubItem_330RM.Click += new System.EventHandler(this.OpenCODSubItem_330RM_Click);
            // 
            // SaveFileSubItem_330RM_USB
            // 
            this.SaveFileSubItem_330RM_USB.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.SavePTSSubItem_330RM,
            this.toolStripSeparator1,
            this.SaveHALSubItem_330RM,
            this.SaveVCLSubItem_330RM,
            this.toolStripSeparator7,
            this.SaveLIBSubItem_330RM});
            this.SaveFileSubItem_330RM_USB.Name = "SaveFileSubItem_330RM_USB";
            this.SaveFileSubItem_330RM_USB.Size = new System.Drawing.Size(152, 22);
            this.SaveFileSubItem_330RM_USB.Text = "保存文件";
            // 
            // SavePTSSubItem_330RM
            // 
            this.SavePTSSubItem_330RM.Name = "SavePTSSubItem_330RM";
            this.SavePTSSubItem_330RM.Size = new System.Drawing.Size(152, 22);
            this.SavePTSSubItem_330RM.Text = "*.txt > *.PTS";
            this.SavePTSSubItem_330RM.Click += new System.EventHandler(this.SavePTSSubItem_330RM_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(149, 6);
            // 
            // SaveHALSubItem_330RM
            // 
            this.SaveHALSubItem_330RM.Name = "SaveHALSubItem_330RM";
            this.SaveHALSubItem_330RM.Size = new System.Drawing.Size(152, 22);
            this.SaveHALSubItem_330RM.Text = "*.txt > *.HAL";
            this.SaveHALSubItem_330RM.Click += new System.EventHandler(this.SaveHALSubItem_330RM_Click);
            // 
            // SaveVCLSubItem_330RM
            // 
            this.SaveVCLSubItem_330RM.Name = "SaveVCLSubItem_330RM";
            this.SaveVCLSubItem_330RM.Size = new System.Drawing.Size(152, 22);
            this.SaveVCLSubItem_330RM.Text = "*.txt > *.VCL";
            this.SaveVCLSubItem_330RM.Click += new System.EventHandler(this.SaveVCLSubItem_330RM_Click);
            // 
            // toolStripSeparator7
            // 
            this.toolStripSeparator7.Name = "toolStripSeparator7";
            this.toolStripSeparator7.Size = new System.Drawing.Size(149, 6);
            // 
            // SaveLIBSubItem_330RM
            // 
            this.SaveLIBSubItem_330RM.Name = "SaveLIBSubItem_330RM";
            this.SaveLIBSubItem_330RM.Size = new System.Drawing.Size(152, 22);
            this.SaveLIBSubItem_330RM.Text = "*.txt > *.COD";
            this.SaveLIBSubItem_330RM.Click += new System.EventHandler(this.SaveLIBSubItem_330RM_Click);
            // 
            // CoordConvertMenuItem
            // 
            this.CoordConvertMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ConverSelfSubItem,
            this.toolStripSeparator5,
            this.CASSSubItem,
            this.DXFSubItem});
            this.CoordConvertMenuItem.Name = "CoordConvertMenuItem";
            this.CoordConvertMenuItem.Size = new System.Drawing.Size(95, 20);
            this.CoordConvertMenuItem.Text = "坐标数据(PTS)";
            // 
            // ConverSelfSubItem
            // 
            this.ConverSelfSubItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ConverSelfSubItem_1,
            this.ConverSelfSubItem_2,
            this.ConverSelfSubItem_3});
            this.ConverSelfSubItem.Name = "ConverSelfSubItem";
            this.ConverSelfSubItem.Size = new System.Drawing.Size(142, 22);
            this.ConverSelfSubItem.Text = "坐标格式转换";
            // 
            // ConverSelfSubItem_1
            // 
            this.ConverSelfSubItem_1.Name = "ConverSelfSubItem_1";
            this.ConverSelfSubItem_1.Size = new System.Drawing.Size(244, 22);
            this.ConverSelfSubItem_1.Text = "PT,N,E,Z,CODE > PT,CODE,N,E,Z";
            this.ConverSelfSubItem_1.Click += new System.EventHandler(this.ConverSelfSubItem_1_Click);
            // 
            // ConverSelfSubItem_2
            // 
            this.ConverSelfSubItem_2.Name = "ConverSelfSubItem_2";
            this.ConverSelfSubItem_2.Size = new System.Drawing.Size(244, 22);
            this.ConverSelfSubItem_2.Text = "PT,N,E,Z,CODE >";
            this.ConverSelfSubItem_2.Click += new System.EventHandler(this.ConverSelfSubItem_2_Click);
            // 
            // ConverSelfSubItem_3
            // 
            this.ConverSelfSubItem_3.Name = "ConverSelfSubItem_3";
            this.ConverSelfSubItem_3.Size = new System.Drawing.Size(244, 22);
            this.ConverSelfSubItem_3.Text = "自定义";
            this.ConverSelfSubItem_3.Click += new System.EventHandler(this.ConverSelfSubItem_3_Click);
            // 
            // toolStripSeparator5
            // 
            this.toolStripSeparator5.Name = "toolStripSeparator5";
            this.toolStripSeparator5.Size = new System.Drawing.Size(139, 6);
            // 
            // CASSSubItem
            // 
            this.CASSSubItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.CASSSubItem_1,
            this.CASSSubItem_2,
            this.CASSSubItem_3});
            this.CASSSubItem.Name = "CASSSubItem";
            this.CASSSubItem.Size = new System.Drawing.Size(142, 22);
            this.CASSSubItem.Text = "导出CASS";
            // 
            // CASSSubItem_1
            // 
            this.CASSSubItem_1.Name = "CASSSubItem_1";
            this.CASSSubItem_1.Size = new System.Drawing.Size(184, 22);
            this.CASSSubItem_1.Text = "PT,N,E,Z,CODE> CASS";
            this.CASSSubItem_1.Click += new System.EventHandler(this.CASSSubItem_1_Click);
            // 
            // CASSSubItem_2
            // 
            this.CASSSubItem_2.Name = "CASSSubItem_2";
            this.CASSSubItem_2.Size = new System.Drawing.Size(184, 22);
            this.CASSSubItem_2.Text = "TT";
            this.CASSSubItem_2.Click += new System.EventHandler(this.CASSSubItem_2_Click);
            // 
            // CASSSubItem_3
            // 
            this.CASSSubItem_3.Name = "CASSSubItem_3";
            this.CASSSubItem_3.Size = new System.Drawing.Size(184, 22);
            this.CASSSubItem_3.Text = "自定义";
            this.CASSSubItem_3.Click += new System.EventHandler(this.CASSSubItem_3_Click);
            // 
            // DXFSubItem
            // 
            this.DXFSubItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.DXFSubItem_1,
            this.DXFSubItem_2,
            this.DXFSubItem_3});
            this.DXFSubItem.Name = "DXFSubItem";
            this.DXFSubItem.Size = new System.Drawing.Size(142, 22);
            this.DXFSubItem.Text = "导出DXF";
            // 
            // DXFSubItem_1
            // 
            this.DXFSubItem_1.Name = "DXFSubItem_1";
            this.DXFSubItem_1.Size = new System.Drawing.Size(184, 22);
            this.DXFSubItem_1.Text = "PT,N,E,Z,CODE > DXF";
            this.DXFSubItem_1.Click += new System.EventHandler(this.DXFSubItem_1_Click);
            // 
            // DXFSubItem_2
            // 
            this.DXFSubItem_2.Name = "DXFSubItem_2";
            this.DXFSubItem_2.Size = new System.Drawing.Size(184, 22);
            this.DXFSubItem_2.Text = "ww";
            this.DXFSubItem_2.Click += new System.EventHandler(this.DXFSubItem_2_Click);
            // 
            // DXFSubItem_3
            // 
            this.DXFSubItem_3.Name = "DXFSubItem_3";
            this.DXFSubItem_3.Size = new System.Drawing.Size(184, 22);
            this.DXFSubItem_3.Text = "自定义";
            this.DXFSubItem_3.Click += new System.EventHandler(this.DXFSubItem_3_Click);
            // 
            // SurveyMenuItem
            // 
            this.SurveyMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.RAWConvertHVSubItem,
            this.toolStripSeparator6,
            this.RAWConvert2CfgMenuItem,
            this.RAWConverSelfMenuItem});
            this.SurveyMenuItem.Name = "SurveyMenuItem";
            this.SurveyMenuItem.Size = new System.Drawing.Size(95, 20);
            this.SurveyMenuItem.Text = "测量数据(RAW)";
            // 
            // RAWConvertHVSubItem
            // 
            this.RAWConvertHVSubItem.Name = "RAWConvertHVSubItem";
            this.RAWConvertHVSubItem.Size = new System.Drawing.Size(724, 22);
            this.RAWConvertHVSubItem.Text = "NTS-310/350 测量数据中垂直角水平角互换";
            this.RAWConvertHVSubItem.Click += new System.EventHandler(this.RAWConvertHVMenuItem_Click);
            // 
            // toolStripSeparator6
            // 
            this.toolStripSeparator6.Name = "toolStripSeparator6";
            this.toolStripSeparator6.Size = new System.Drawing.Size(721, 6);
            // 
            // RAWConvert2CfgMenuItem
            // 
            this.RAWConvert2CfgMenuItem.Name = "RAWConvert2CfgMenuItem";
            this.RAWConvert2CfgMenuItem.Size = new System.Drawing.Size(724, 22);
            this.RAWConvert2CfgMenuItem.Text = "NTS-310/350 测量数据 > cfg";
            this.RAWConvert2CfgMenuItem.Click += new System.EventHandler(this.RAWConvert2CfgMenuItem_Click);
            // 
            // RAWConverSelfMenuItem
            // 
            this.RAWConverSelfMenuItem.Name = "RAWConverSelfMenuItem";
            this.RAWConverSelfMenuItem.Size = new System.Drawing.Size(724, 22);
            this.RAWConverSelfMenuItem.Text = "NTS-310/350 测量数据 > 测站点号，定向点号，定向水平角，仪器高，碎步点点号，棱镜高，斜距，水平角，垂直角，编码";
            this.RAWConverSelfMenuItem.Click += new System.EventHandler(this.RAWConverSelfMenuItem_Click);
            // 
            // HelpMenuItem
            // 
            this.HelpMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.AboutSubItem,
            this.LanguageSubItem});
            this.HelpMenuItem.Name = "HelpMenuItem";
            this.HelpMenuItem.Size = new System.Drawing.Size(41, 20);
            this.HelpMenuItem.Text = "帮助";
            // 
            // AboutSubItem
            // 
            this.AboutSubItem.Name = "AboutSubItem";
            this.AboutSubItem.Size = new System.Drawing.Size(94, 22);
            this.AboutSubItem.Text = "关于";
            this.AboutSubItem.Click += new System.EventHandler(this.AboutSubItem_Click);
            // 
            // LanguageSubItem
            // 
            this.LanguageSubItem.Name = "LanguageSubItem";
            this.LanguageSubItem.Size = new System.Drawing.Size(94, 22);
            this.LanguageSubItem.Text = "语言";
            this.LanguageSubItem.Click += new System.EventHandler(this.LanguageSubItem_Click);
            // 
            // richTextBox
            // 
            this.richTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.richTextBox.Font = new System.Drawing.Font("宋体", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.richTextBox.Location = new System.Drawing.Point(0, 24);
            this.richTextBox.Name = "richTextBox";
            this.richTextBox.Size = new System.Drawing.Size(592, 349);
            this.richTextBox.TabIndex = 1;
            this.richTextBox.Text = "";
            // 
            // NTSAppMainFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(592, 373);
            this.Controls.Add(this.richTextBox);
            this.Controls.Add(this.menuStrip1);
            this.Icon = global::TSApp.Properties.Resources.load;
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "MainFrm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Form1";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainFrm_Closing);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem FileMenuItem;
        private System.Windows.Forms.ToolStripMenuItem COMMenuItem;
        private System.Windows.Forms.ToolStripMenuItem USBMenuItem;
        private System.Windows.Forms.ToolStripMenuItem CoordConvertMenuItem;
        private System.Windows.Forms.ToolStripMenuItem SurveyMenuItem;
        private System.Windows.Forms.ToolStripMenuItem HelpMenuItem;
        private System.Windows.Forms.ToolStripMenuItem AboutSubItem;
        private System.Windows.Forms.ToolStripMenuItem LanguageSubItem;
        private System.Windows.Forms.RichTextBox richTextBox;
        private System.Windows.Forms.ToolStripMenuItem SetSerialParamSubItem;
        private System.Windows.Forms.ToolStripMenuItem CASSSubItem;
        private System.Windows.Forms.ToolStripMenuItem DXFSubItem;
        private System.Windows.Forms.ToolStripMenuItem RAWConvertHVSubItem;
        private System.Windows.Forms.ToolStripMenuItem CASSSubItem_1;
        private System.Windows.Forms.ToolStripMenuItem CASSSubItem_3;
        private System.Windows.Forms.ToolStripMenuItem DXFSubItem_1;
        private System.Windows.Forms.ToolStripMenuItem DXFSubItem_3;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripMenuItem ExitSubItem;
        private System.Windows.Forms.ToolStripMenuItem SaveSubItem;
        private System.Windows.Forms.ToolStripMenuItem ConverSelfSubItem;
        private System.Windows.Forms.ToolStripMenuItem ConverSelfSubItem_1;
        private System.Windows.Forms.ToolStripMenuItem ConverSelfSubItem_2;
        private System.Windows.Forms.ToolStripMenuItem ConverSelfSubItem_3;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator5;
        private System.Windows.Forms.ToolStripMenuItem CASSSubItem_2;
        private System.Windows.Forms.ToolStripMenuItem DXFSubItem_2;
        private System.Windows.Forms.ToolStripMenuItem RAWConverSelfMenuItem;
        private System.Windows.Forms.ToolStripMenuItem RAWConvert2CfgMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator6;
        private System.Windows.Forms.ToolStripMenuItem DownloadSubItem_COM;
        private System.Windows.Forms.ToolStripMenuItem DownloadCoordSubItem_COM;
        private System.Windows.Forms.ToolStripMenuItem DownloadRAWSubItem_COM;
        private System.Windows.Forms.ToolStripMenuItem UploadSubItem_COM;
        private System.Windows.Forms.ToolStripMenuItem UploadCoordSubItem_COM;
        private System.Windows.Forms.ToolStripMenuItem UploadCodeSubItem_COM;
        private System.Windows.Forms.ToolStripMenuItem UploadHALSubItem_COM;
        private System.Windows.Forms.ToolStripMenuItem UploadVCLSubItem_COM;
        private System.Windows.Forms.ToolStripMenuItem OpenSubItem;
        private System.Windows.Forms.ToolStripMenuItem SaveAsSubItem;
        private System.Windows.Forms.ToolStripMenuItem ExportExcelSubItem;
        private System.Windows.Forms.ToolStripMenuItem LineEditSubItem;
        private System.Windows.Forms.ToolStripMenuItem NTS310_USB;
        private System.Windows.Forms.ToolStripMenuItem NTS330RM_USB;
        private System.Windows.Forms.ToolStripMenuItem OpenFileSubItem_330RM_USB;
        private System.Windows.Forms.ToolStripMenuItem OpenRAWSubItem_330RM;
        private System.Windows.Forms.ToolStripMenuItem OpenPTSSubItem_330RM;
        private System.Windows.Forms.ToolStripMenuItem OpenHALSubItem_330RM;
        private System.Windows.Forms.ToolStripMenuItem OpenVCLSubItem_330RM;
        private System.Windows.Forms.ToolStripMenuItem SaveFileSubItem_330RM_USB;
        private System.Windows.Forms.ToolStripMenuItem OpenCODSubItem_330RM;
        private System.Windows.Forms.ToolStripMenuItem SavePTSSubItem_330RM;
        private System.Windows.Forms.ToolStripMenuItem SaveHALSubItem_330RM;
        private System.Windows.Forms.ToolStripMenuItem SaveVCLSubItem_330RM;
        private System.Windows.Forms.ToolStripMenuItem SaveLIBSubItem_330RM;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator7;
        private System.Windows.Forms.ToolStripMenuItem OpenFileSubItem_310_USB;
        private System.Windows.Forms.ToolStripMenuItem OpenRAWSubItem_310;
        private System.Windows.Forms.ToolStripMenuItem OpenPTSSubItem_310;
        private System.Windows.Forms.ToolStripMenuItem OpenHALSubItem_310;
        private System.Windows.Forms.ToolStripMenuItem OpenVCLSubItem_310;
        private System.Windows.Forms.ToolStripMenuItem OpenLIBSubItem_310;
        private System.Windows.Forms.ToolStripMenuItem SaveFileSubItem_310_USB;
        private System.Windows.Forms.ToolStripMenuItem SavePTSSubItem_310;
        private System.Windows.Forms.ToolStripMenuItem SaveHALSubItem_310;
        private System.Windows.Forms.ToolStripMenuItem SaveVCLSubItem_310;
        private System.Windows.Forms.ToolStripMenuItem SaveLIBSubItem_310;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator8;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator9;

    }
}
