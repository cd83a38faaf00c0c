Imports ApiClient

Partial Class frm_Data
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.o_node_commands = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Model = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column65 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column68 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column79 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column80 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column89 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column90 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column118 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column119 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column121 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column122 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column123 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_log_list = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column93 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.msgwheel_distribution_lists = New System.Windows.Forms.ComboBox()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column70 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column84 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column85 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column97 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column98 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_system_list = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_node_command_options = New System.Windows.Forms.ListBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.o_device_command_list = New System.Windows.Forms.DataGridView()
        Me.Column82 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_config_list = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_email_list = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_controller_list = New System.Windows.Forms.DataGridView()
        Me.o_controller_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_controller_vendor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_controller_ip_address = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column72 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column75 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column76 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_category_list = New System.Windows.Forms.DataGridView()
        Me.x_category_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_wallpaper_image_file_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_node_list = New System.Windows.Forms.DataGridView()
        Me.o_custom_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_default_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_custom_location = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_command_class = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_reference_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_node_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_type_string = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_current_status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_hidden = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_is_device = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_is_node = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_relationship = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_cagegory = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_last_change = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_last_update = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_updated = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AckColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_device_override = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_device_mfg_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_device_mfg_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_device_mfg_product_type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_device_mfg_product_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_customer_category = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_allow_remote_control = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_device_wallpaper_image_filename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_category_wallpaper_image_filename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_system_category = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_ip_userid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_ip_password = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_zwave_interview_status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_dashboard_value_display = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.default_value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cust_dev_parm1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cust_dev_parm2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cust_dev_parm3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cust_dev_parm4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cust_dev_parm5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column69 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column77 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column78 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column81 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column83 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column88 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column92 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column95 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column100 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column114 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column115 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column116 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_event_list = New System.Windows.Forms.DataGridView()
        Me.Column0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column71 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column74 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column86 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column87 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column91 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column94 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column96 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column99 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column101 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column102 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column103 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column104 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column105 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column106 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column107 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column108 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column109 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column110 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column111 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column112 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column113 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_device_specification = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column120 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_template = New System.Windows.Forms.DataGridView()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column58 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column117 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_finger = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn58 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn65 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn68 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn69 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn70 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn71 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn72 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn74 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn75 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn76 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn77 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn78 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.o_user_config = New System.Windows.Forms.DataGridView()
        Me.Column124 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column125 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column126 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column127 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column128 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column129 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column130 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column131 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column132 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column133 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column134 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column135 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column136 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column137 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column138 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column139 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column140 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column141 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column142 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column143 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column144 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column145 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column146 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column147 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column148 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column149 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column150 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column151 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column152 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column153 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column154 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column155 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column156 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column157 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column158 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column159 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column160 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column161 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column162 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column163 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column164 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.event_save_list = New System.Windows.Forms.ListBox()
        CType(Me.o_node_commands, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_log_list, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_system_list, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.o_device_command_list, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_config_list, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_email_list, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_controller_list, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_category_list, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_node_list, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_event_list, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_device_specification, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_template, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_finger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.o_user_config, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'o_node_commands
        '
        Me.o_node_commands.AllowUserToResizeColumns = False
        Me.o_node_commands.AllowUserToResizeRows = False
        Me.o_node_commands.CausesValidation = False
        Me.o_node_commands.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_node_commands.ColumnHeadersVisible = False
        Me.o_node_commands.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.Column63, Me.Model, Me.Column64, Me.Column65, Me.Column66, Me.Column67, Me.Column68, Me.Column79, Me.Column80, Me.Column89, Me.Column90, Me.Column118, Me.Column119, Me.Column121, Me.Column122, Me.Column123})
        Me.o_node_commands.EnableHeadersVisualStyles = False
        Me.o_node_commands.Location = New System.Drawing.Point(1259, 12)
        Me.o_node_commands.Margin = New System.Windows.Forms.Padding(2)
        Me.o_node_commands.MultiSelect = False
        Me.o_node_commands.Name = StringTable.GetString(131)
        Me.o_node_commands.RowHeadersVisible = False
        Me.o_node_commands.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_node_commands.Size = New System.Drawing.Size(118, 132)
        Me.o_node_commands.TabIndex = 1167
        Me.o_node_commands.Visible = False
        Me.DataGridViewTextBoxColumn35.HeaderText = StringTable.GetString(162)
        Me.DataGridViewTextBoxColumn35.Name = StringTable.GetString(179)
        Me.DataGridViewTextBoxColumn36.HeaderText = StringTable.GetString(234)
        Me.DataGridViewTextBoxColumn36.Name = StringTable.GetString(259)
        Me.DataGridViewTextBoxColumn37.HeaderText = StringTable.GetString(314)
        Me.DataGridViewTextBoxColumn37.Name = StringTable.GetString(323)
        Me.Column63.HeaderText = StringTable.GetString(378)
        Me.Column63.Name = StringTable.GetString(389)
        Me.Model.HeaderText = StringTable.GetString(406)
        Me.Model.Name = StringTable.GetString(378)
        Me.Column64.HeaderText = StringTable.GetString(433)
        Me.Column64.Name = StringTable.GetString(462)
        Me.Column65.HeaderText = StringTable.GetString(479)
        Me.Column65.Name = StringTable.GetString(508)
        Me.Column66.HeaderText = StringTable.GetString(525)
        Me.Column66.Name = StringTable.GetString(542)
        Me.Column67.HeaderText = StringTable.GetString(559)
        Me.Column67.Name = StringTable.GetString(582)
        Me.Column68.HeaderText = StringTable.GetString(599)
        Me.Column68.Name = StringTable.GetString(614)
        Me.Column79.HeaderText = StringTable.GetString(631)
        Me.Column79.Name = StringTable.GetString(662)
        Me.Column80.HeaderText = StringTable.GetString(679)
        Me.Column80.Name = StringTable.GetString(708)
        Me.Column89.HeaderText = StringTable.GetString(725)
        Me.Column89.Name = StringTable.GetString(750)
        Me.Column90.HeaderText = StringTable.GetString(767)
        Me.Column90.Name = StringTable.GetString(790)
        Me.Column118.HeaderText = StringTable.GetString(807)
        Me.Column118.Name = StringTable.GetString(820)
        Me.Column119.HeaderText = StringTable.GetString(599)
        Me.Column119.Name = StringTable.GetString(839)
        Me.Column121.HeaderText = StringTable.GetString(858)
        Me.Column121.Name = StringTable.GetString(895)
        Me.Column122.HeaderText = StringTable.GetString(914)
        Me.Column122.Name = StringTable.GetString(947)
        Me.Column123.HeaderText = StringTable.GetString(966)
        Me.Column123.Name = StringTable.GetString(991)
        '
        'o_log_list
        '
        Me.o_log_list.AllowUserToResizeColumns = False
        Me.o_log_list.AllowUserToResizeRows = False
        Me.o_log_list.CausesValidation = False
        Me.o_log_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_log_list.ColumnHeadersVisible = False
        Me.o_log_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.Column34, Me.Column93})
        Me.o_log_list.EnableHeadersVisualStyles = False
        Me.o_log_list.Location = New System.Drawing.Point(251, 267)
        Me.o_log_list.Margin = New System.Windows.Forms.Padding(2)
        Me.o_log_list.MultiSelect = False
        Me.o_log_list.Name = StringTable.GetString(1010)
        Me.o_log_list.RowHeadersVisible = False
        Me.o_log_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_log_list.Size = New System.Drawing.Size(140, 119)
        Me.o_log_list.TabIndex = 1166
        Me.o_log_list.Visible = False
        Me.DataGridViewTextBoxColumn38.HeaderText = StringTable.GetString(1031)
        Me.DataGridViewTextBoxColumn38.Name = StringTable.GetString(1048)
        Me.DataGridViewTextBoxColumn39.HeaderText = StringTable.GetString(1103)
        Me.DataGridViewTextBoxColumn39.Name = StringTable.GetString(1124)
        Me.Column34.HeaderText = StringTable.GetString(1179)
        Me.Column34.Name = StringTable.GetString(1204)
        Me.Column93.HeaderText = StringTable.GetString(1221)
        Me.Column93.Name = StringTable.GetString(1230)
        '
        'msgwheel_distribution_lists
        '
        Me.msgwheel_distribution_lists.Font = New System.Drawing.Font(StringTable.GetString(1247), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.msgwheel_distribution_lists.FormattingEnabled = True
        Me.msgwheel_distribution_lists.Location = New System.Drawing.Point(5, 20)
        Me.msgwheel_distribution_lists.Name = StringTable.GetString(1288)
        Me.msgwheel_distribution_lists.Size = New System.Drawing.Size(196, 28)
        Me.msgwheel_distribution_lists.Sorted = True
        Me.msgwheel_distribution_lists.TabIndex = 1153
        Me.DataGridViewTextBoxColumn50.HeaderText = StringTable.GetString(1343)
        Me.DataGridViewTextBoxColumn50.Name = StringTable.GetString(1370)
        Me.DataGridViewTextBoxColumn51.HeaderText = StringTable.GetString(1425)
        Me.DataGridViewTextBoxColumn51.Name = StringTable.GetString(1444)
        Me.DataGridViewTextBoxColumn51.Width = 30
        Me.DataGridViewTextBoxColumn52.HeaderText = StringTable.GetString(1499)
        Me.DataGridViewTextBoxColumn52.Name = StringTable.GetString(1522)
        Me.DataGridViewTextBoxColumn53.HeaderText = StringTable.GetString(406)
        Me.DataGridViewTextBoxColumn53.Name = StringTable.GetString(1577)
        Me.DataGridViewTextBoxColumn54.HeaderText = StringTable.GetString(1632)
        Me.DataGridViewTextBoxColumn54.Name = StringTable.GetString(1643)
        Me.Column15.HeaderText = StringTable.GetString(1698)
        Me.Column15.Name = StringTable.GetString(1723)
        Me.Column19.HeaderText = StringTable.GetString(1740)
        Me.Column19.Name = StringTable.GetString(1767)
        Me.Column31.HeaderText = StringTable.GetString(1784)
        Me.Column31.Name = StringTable.GetString(1801)
        Me.Column44.HeaderText = StringTable.GetString(1818)
        Me.Column44.Name = StringTable.GetString(1839)
        Me.Column70.HeaderText = StringTable.GetString(1856)
        Me.Column70.Name = StringTable.GetString(1881)
        Me.Column84.HeaderText = StringTable.GetString(1898)
        Me.Column84.Name = StringTable.GetString(1915)
        Me.Column85.HeaderText = StringTable.GetString(1932)
        Me.Column85.Name = StringTable.GetString(1955)
        Me.Column97.HeaderText = StringTable.GetString(1972)
        Me.Column97.Name = StringTable.GetString(1987)
        Me.Column98.HeaderText = StringTable.GetString(2004)
        Me.Column98.Name = StringTable.GetString(2021)
        '
        'o_system_list
        '
        Me.o_system_list.AllowUserToResizeColumns = False
        Me.o_system_list.AllowUserToResizeRows = False
        Me.o_system_list.CausesValidation = False
        Me.o_system_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_system_list.ColumnHeadersVisible = False
        Me.o_system_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57})
        Me.o_system_list.EnableHeadersVisualStyles = False
        Me.o_system_list.Location = New System.Drawing.Point(126, 267)
        Me.o_system_list.Margin = New System.Windows.Forms.Padding(2)
        Me.o_system_list.MultiSelect = False
        Me.o_system_list.Name = StringTable.GetString(2038)
        Me.o_system_list.RowHeadersVisible = False
        Me.o_system_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_system_list.Size = New System.Drawing.Size(103, 135)
        Me.o_system_list.TabIndex = 1169
        Me.o_system_list.Visible = False
        Me.DataGridViewTextBoxColumn55.HeaderText = StringTable.GetString(2065)
        Me.DataGridViewTextBoxColumn55.Name = StringTable.GetString(2074)
        Me.DataGridViewTextBoxColumn56.HeaderText = StringTable.GetString(1632)
        Me.DataGridViewTextBoxColumn56.Name = StringTable.GetString(2129)
        Me.DataGridViewTextBoxColumn56.Width = 30
        Me.DataGridViewTextBoxColumn57.HeaderText = StringTable.GetString(2184)
        Me.DataGridViewTextBoxColumn57.Name = StringTable.GetString(2219)
        '
        'o_node_command_options
        '
        Me.o_node_command_options.FormattingEnabled = True
        Me.o_node_command_options.Location = New System.Drawing.Point(564, 436)
        Me.o_node_command_options.Margin = New System.Windows.Forms.Padding(2)
        Me.o_node_command_options.Name = StringTable.GetString(2274)
        Me.o_node_command_options.Size = New System.Drawing.Size(146, 43)
        Me.o_node_command_options.TabIndex = 1168
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label171)
        Me.Panel6.Controls.Add(Me.msgwheel_distribution_lists)
        Me.Panel6.Location = New System.Drawing.Point(857, 474)
        Me.Panel6.Name = StringTable.GetString(2319)
        Me.Panel6.Size = New System.Drawing.Size(204, 52)
        Me.Panel6.TabIndex = 1170
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Font = New System.Drawing.Font(StringTable.GetString(1247), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label171.Location = New System.Drawing.Point(3, 3)
        Me.Label171.Name = StringTable.GetString(2332)
        Me.Label171.Size = New System.Drawing.Size(199, 16)
        Me.Label171.TabIndex = 1156
        Me.Label171.Text = StringTable.GetString(2349)
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(34, 515)
        Me.ListBox1.Name = StringTable.GetString(2404)
        Me.ListBox1.Size = New System.Drawing.Size(292, 56)
        Me.ListBox1.TabIndex = 1171
        '
        'o_device_command_list
        '
        Me.o_device_command_list.AllowUserToResizeColumns = False
        Me.o_device_command_list.AllowUserToResizeRows = False
        Me.o_device_command_list.CausesValidation = False
        Me.o_device_command_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_device_command_list.ColumnHeadersVisible = False
        Me.o_device_command_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.Column15, Me.Column19, Me.Column31, Me.Column44, Me.Column70, Me.Column84, Me.Column85, Me.Column97, Me.Column98})
        Me.o_device_command_list.EnableHeadersVisualStyles = False
        Me.o_device_command_list.Location = New System.Drawing.Point(12, 267)
        Me.o_device_command_list.Margin = New System.Windows.Forms.Padding(2)
        Me.o_device_command_list.MultiSelect = False
        Me.o_device_command_list.Name = StringTable.GetString(2421)
        Me.o_device_command_list.RowHeadersVisible = False
        Me.o_device_command_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_device_command_list.Size = New System.Drawing.Size(99, 135)
        Me.o_device_command_list.TabIndex = 1163
        Me.o_device_command_list.Visible = False
        Me.Column82.HeaderText = StringTable.GetString(2464)
        Me.Column82.Name = StringTable.GetString(2493)
        '
        'o_config_list
        '
        Me.o_config_list.AllowUserToResizeColumns = False
        Me.o_config_list.AllowUserToResizeRows = False
        Me.o_config_list.CausesValidation = False
        Me.o_config_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_config_list.ColumnHeadersVisible = False
        Me.o_config_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42})
        Me.o_config_list.EnableHeadersVisualStyles = False
        Me.o_config_list.Location = New System.Drawing.Point(12, 11)
        Me.o_config_list.Margin = New System.Windows.Forms.Padding(2)
        Me.o_config_list.MultiSelect = False
        Me.o_config_list.Name = StringTable.GetString(2510)
        Me.o_config_list.RowHeadersVisible = False
        Me.o_config_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_config_list.Size = New System.Drawing.Size(106, 119)
        Me.o_config_list.TabIndex = 1165
        Me.o_config_list.Visible = False
        Me.DataGridViewTextBoxColumn40.HeaderText = StringTable.GetString(2065)
        Me.DataGridViewTextBoxColumn40.Name = StringTable.GetString(2537)
        Me.DataGridViewTextBoxColumn41.HeaderText = StringTable.GetString(1632)
        Me.DataGridViewTextBoxColumn41.Name = StringTable.GetString(2592)
        Me.DataGridViewTextBoxColumn42.HeaderText = StringTable.GetString(2184)
        Me.DataGridViewTextBoxColumn42.Name = StringTable.GetString(2647)
        '
        'o_email_list
        '
        Me.o_email_list.AllowUserToResizeColumns = False
        Me.o_email_list.AllowUserToResizeRows = False
        Me.o_email_list.CausesValidation = False
        Me.o_email_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_email_list.ColumnHeadersVisible = False
        Me.o_email_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49})
        Me.o_email_list.EnableHeadersVisualStyles = False
        Me.o_email_list.Location = New System.Drawing.Point(688, 11)
        Me.o_email_list.Margin = New System.Windows.Forms.Padding(2)
        Me.o_email_list.MultiSelect = False
        Me.o_email_list.Name = StringTable.GetString(2702)
        Me.o_email_list.RowHeadersVisible = False
        Me.o_email_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_email_list.Size = New System.Drawing.Size(106, 107)
        Me.o_email_list.TabIndex = 1164
        Me.o_email_list.Visible = False
        Me.DataGridViewTextBoxColumn43.HeaderText = StringTable.GetString(1221)
        Me.DataGridViewTextBoxColumn43.Name = StringTable.GetString(2727)
        Me.DataGridViewTextBoxColumn44.HeaderText = StringTable.GetString(1698)
        Me.DataGridViewTextBoxColumn44.Name = StringTable.GetString(2782)
        Me.DataGridViewTextBoxColumn45.HeaderText = StringTable.GetString(2065)
        Me.DataGridViewTextBoxColumn45.Name = StringTable.GetString(2837)
        Me.DataGridViewTextBoxColumn45.Width = 30
        Me.DataGridViewTextBoxColumn46.HeaderText = StringTable.GetString(2892)
        Me.DataGridViewTextBoxColumn46.Name = StringTable.GetString(2911)
        Me.DataGridViewTextBoxColumn47.HeaderText = StringTable.GetString(2966)
        Me.DataGridViewTextBoxColumn47.Name = StringTable.GetString(2981)
        Me.DataGridViewTextBoxColumn48.HeaderText = StringTable.GetString(3036)
        Me.DataGridViewTextBoxColumn48.Name = StringTable.GetString(3063)
        Me.DataGridViewTextBoxColumn49.HeaderText = StringTable.GetString(1740)
        Me.DataGridViewTextBoxColumn49.Name = StringTable.GetString(3118)
        '
        'o_controller_list
        '
        Me.o_controller_list.AllowUserToResizeColumns = False
        Me.o_controller_list.AllowUserToResizeRows = False
        Me.o_controller_list.CausesValidation = False
        Me.o_controller_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_controller_list.ColumnHeadersVisible = False
        Me.o_controller_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.o_controller_id, Me.o_controller_vendor, Me.o_controller_ip_address, Me.Column62, Me.Column72, Me.Column75, Me.Column76})
        Me.o_controller_list.EnableHeadersVisualStyles = False
        Me.o_controller_list.Location = New System.Drawing.Point(801, 11)
        Me.o_controller_list.Margin = New System.Windows.Forms.Padding(2)
        Me.o_controller_list.MultiSelect = False
        Me.o_controller_list.Name = StringTable.GetString(3173)
        Me.o_controller_list.RowHeadersVisible = False
        Me.o_controller_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_controller_list.Size = New System.Drawing.Size(140, 107)
        Me.o_controller_list.TabIndex = 1161
        Me.o_controller_list.Visible = False
        Me.o_controller_id.HeaderText = StringTable.GetString(1343)
        Me.o_controller_id.Name = StringTable.GetString(3208)
        Me.o_controller_vendor.HeaderText = StringTable.GetString(3239)
        Me.o_controller_vendor.Name = StringTable.GetString(3252)
        Me.o_controller_ip_address.HeaderText = StringTable.GetString(3291)
        Me.o_controller_ip_address.Name = StringTable.GetString(3312)
        Me.Column62.HeaderText = StringTable.GetString(1425)
        Me.Column62.Name = StringTable.GetString(3359)
        Me.Column72.HeaderText = StringTable.GetString(3376)
        Me.Column72.Name = StringTable.GetString(3407)
        Me.Column75.HeaderText = StringTable.GetString(3424)
        Me.Column75.Name = StringTable.GetString(3457)
        Me.Column76.HeaderText = StringTable.GetString(1856)
        Me.Column76.Name = StringTable.GetString(3474)
        '
        'o_category_list
        '
        Me.o_category_list.AllowUserToResizeColumns = False
        Me.o_category_list.AllowUserToResizeRows = False
        Me.o_category_list.CausesValidation = False
        Me.o_category_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_category_list.ColumnHeadersVisible = False
        Me.o_category_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.x_category_name, Me.x_wallpaper_image_file_name, Me.Column82})
        Me.o_category_list.EnableHeadersVisualStyles = False
        Me.o_category_list.Location = New System.Drawing.Point(403, 267)
        Me.o_category_list.Margin = New System.Windows.Forms.Padding(2)
        Me.o_category_list.MultiSelect = False
        Me.o_category_list.Name = StringTable.GetString(3491)
        Me.o_category_list.RowHeadersVisible = False
        Me.o_category_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_category_list.Size = New System.Drawing.Size(108, 124)
        Me.o_category_list.TabIndex = 1162
        Me.o_category_list.Visible = False
        Me.x_category_name.HeaderText = StringTable.GetString(3522)
        Me.x_category_name.Name = StringTable.GetString(3549)
        Me.x_wallpaper_image_file_name.HeaderText = StringTable.GetString(3580)
        Me.x_wallpaper_image_file_name.Name = StringTable.GetString(3609)
        '
        'o_node_list
        '
        Me.o_node_list.AllowUserToResizeColumns = False
        Me.o_node_list.AllowUserToResizeRows = False
        Me.o_node_list.CausesValidation = False
        Me.o_node_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_node_list.ColumnHeadersVisible = False
        Me.o_node_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.o_custom_name, Me.o_default_name, Me.o_custom_location, Me.o_command_class, Me.o_reference_id, Me.o_node_id, Me.o_type_string, Me.o_value, Me.o_current_status, Me.o_hidden, Me.o_is_device, Me.o_is_node, Me.o_relationship, Me.o_cagegory, Me.o_last_change, Me.o_last_update, Me.o_updated, Me.AckColumn, Me.o_device_override, Me.o_device_mfg_name, Me.o_device_mfg_id, Me.o_device_mfg_product_type, Me.o_device_mfg_product_id, Me.o_customer_category, Me.o_allow_remote_control, Me.o_device_wallpaper_image_filename, Me.o_category_wallpaper_image_filename, Me.o_system_category, Me.o_ip_userid, Me.o_ip_password, Me.o_zwave_interview_status, Me.o_dashboard_value_display, Me.Column16, Me.Column17, Me.Column24, Me.Column25, Me.Column26, Me.Column28, Me.Column32, Me.Column35, Me.default_value, Me.cust_dev_parm1, Me.cust_dev_parm2, Me.cust_dev_parm3, Me.cust_dev_parm4, Me.cust_dev_parm5, Me.Column69, Me.Column77, Me.Column78, Me.Column81, Me.Column83, Me.Column88, Me.Column92, Me.Column95, Me.Column100, Me.Column2, Me.Column3, Me.Column4, Me.Column114, Me.Column115, Me.Column116})
        Me.o_node_list.EnableHeadersVisualStyles = False
        Me.o_node_list.Location = New System.Drawing.Point(138, 11)
        Me.o_node_list.MultiSelect = False
        Me.o_node_list.Name = StringTable.GetString(3664)
        Me.o_node_list.RowHeadersVisible = False
        Me.o_node_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_node_list.Size = New System.Drawing.Size(126, 119)
        Me.o_node_list.TabIndex = 1158
        Me.o_node_list.Visible = False
        Me.o_custom_name.HeaderText = StringTable.GetString(3687)
        Me.o_custom_name.Name = StringTable.GetString(3710)
        Me.o_custom_name.Width = 50
        Me.o_default_name.HeaderText = StringTable.GetString(3737)
        Me.o_default_name.Name = StringTable.GetString(3762)
        Me.o_default_name.Width = 50
        Me.o_custom_location.HeaderText = StringTable.GetString(3791)
        Me.o_custom_location.Name = StringTable.GetString(3808)
        Me.o_custom_location.Width = 50
        Me.o_command_class.HeaderText = StringTable.GetString(406)
        Me.o_command_class.Name = StringTable.GetString(3843)
        Me.o_command_class.Width = 50
        Me.o_reference_id.HeaderText = StringTable.GetString(3874)
        Me.o_reference_id.Name = StringTable.GetString(3887)
        Me.o_reference_id.Width = 50
        Me.o_node_id.HeaderText = StringTable.GetString(3916)
        Me.o_node_id.Name = StringTable.GetString(3931)
        Me.o_node_id.Width = 50
        Me.o_type_string.HeaderText = StringTable.GetString(3950)
        Me.o_type_string.Name = StringTable.GetString(3973)
        Me.o_value.HeaderText = StringTable.GetString(1632)
        Me.o_value.Name = StringTable.GetString(4000)
        Me.o_value.Width = 50
        Me.o_current_status.HeaderText = StringTable.GetString(4015)
        Me.o_current_status.Name = StringTable.GetString(4044)
        Me.o_hidden.HeaderText = StringTable.GetString(4077)
        Me.o_hidden.Name = StringTable.GetString(4090)
        Me.o_hidden.Width = 25
        Me.o_is_device.HeaderText = StringTable.GetString(4107)
        Me.o_is_device.Name = StringTable.GetString(4124)
        Me.o_is_device.Width = 30
        Me.o_is_node.HeaderText = StringTable.GetString(4147)
        Me.o_is_node.Name = StringTable.GetString(4160)
        Me.o_is_node.Width = 30
        Me.o_relationship.HeaderText = StringTable.GetString(4179)
        Me.o_relationship.Name = StringTable.GetString(4204)
        Me.o_relationship.Width = 50
        Me.o_cagegory.HeaderText = StringTable.GetString(234)
        Me.o_cagegory.Name = StringTable.GetString(4233)
        Me.o_last_change.HeaderText = StringTable.GetString(4254)
        Me.o_last_change.Name = StringTable.GetString(4277)
        Me.o_last_change.Width = 50
        Me.o_last_update.HeaderText = StringTable.GetString(4304)
        Me.o_last_update.Name = StringTable.GetString(4327)
        Me.o_last_update.Width = 50
        Me.o_updated.HeaderText = StringTable.GetString(4354)
        Me.o_updated.Name = StringTable.GetString(4393)
        Me.o_updated.Width = 40
        Me.AckColumn.HeaderText = StringTable.GetString(4412)
        Me.AckColumn.Name = StringTable.GetString(4437)
        Me.AckColumn.Width = 40
        Me.o_device_override.HeaderText = StringTable.GetString(4448)
        Me.o_device_override.Name = StringTable.GetString(4473)
        Me.o_device_override.Width = 25
        Me.o_device_mfg_name.HeaderText = StringTable.GetString(4508)
        Me.o_device_mfg_name.Name = StringTable.GetString(4527)
        Me.o_device_mfg_id.HeaderText = StringTable.GetString(4562)
        Me.o_device_mfg_id.Name = StringTable.GetString(4577)
        Me.o_device_mfg_product_type.HeaderText = StringTable.GetString(4608)
        Me.o_device_mfg_product_type.Name = StringTable.GetString(4637)
        Me.o_device_mfg_product_id.HeaderText = StringTable.GetString(4688)
        Me.o_device_mfg_product_id.Name = StringTable.GetString(4713)
        Me.o_customer_category.HeaderText = StringTable.GetString(4760)
        Me.o_customer_category.Name = StringTable.GetString(4795)
        Me.o_allow_remote_control.HeaderText = StringTable.GetString(4834)
        Me.o_allow_remote_control.Name = StringTable.GetString(4857)
        Me.o_device_wallpaper_image_filename.HeaderText = StringTable.GetString(4902)
        Me.o_device_wallpaper_image_filename.Name = StringTable.GetString(4945)
        Me.o_category_wallpaper_image_filename.HeaderText = StringTable.GetString(5012)
        Me.o_category_wallpaper_image_filename.Name = StringTable.GetString(5077)
        Me.o_system_category.HeaderText = StringTable.GetString(5148)
        Me.o_system_category.Name = StringTable.GetString(5179)
        Me.o_ip_userid.HeaderText = StringTable.GetString(5214)
        Me.o_ip_userid.Name = StringTable.GetString(5233)
        Me.o_ip_password.HeaderText = StringTable.GetString(5256)
        Me.o_ip_password.Name = StringTable.GetString(5279)
        Me.o_zwave_interview_status.HeaderText = StringTable.GetString(5306)
        Me.o_zwave_interview_status.Name = StringTable.GetString(5339)
        Me.o_dashboard_value_display.HeaderText = StringTable.GetString(966)
        Me.o_dashboard_value_display.Name = StringTable.GetString(5388)
        Me.Column16.HeaderText = StringTable.GetString(631)
        Me.Column16.Name = StringTable.GetString(5439)
        Me.Column17.HeaderText = StringTable.GetString(679)
        Me.Column17.Name = StringTable.GetString(5456)
        Me.Column24.HeaderText = StringTable.GetString(5473)
        Me.Column24.Name = StringTable.GetString(5498)
        Me.Column25.HeaderText = StringTable.GetString(5515)
        Me.Column25.Name = StringTable.GetString(5554)
        Me.Column26.HeaderText = StringTable.GetString(1179)
        Me.Column26.Name = StringTable.GetString(5571)
        Me.Column28.HeaderText = StringTable.GetString(5588)
        Me.Column28.Name = StringTable.GetString(5605)
        Me.Column32.HeaderText = StringTable.GetString(5622)
        Me.Column32.Name = StringTable.GetString(5643)
        Me.Column35.HeaderText = StringTable.GetString(5660)
        Me.Column35.Name = StringTable.GetString(5689)
        Me.default_value.HeaderText = StringTable.GetString(5706)
        Me.default_value.Name = StringTable.GetString(5733)
        Me.cust_dev_parm1.HeaderText = StringTable.GetString(5760)
        Me.cust_dev_parm1.Name = StringTable.GetString(5795)
        Me.cust_dev_parm2.HeaderText = StringTable.GetString(5824)
        Me.cust_dev_parm2.Name = StringTable.GetString(5859)
        Me.cust_dev_parm3.HeaderText = StringTable.GetString(5888)
        Me.cust_dev_parm3.Name = StringTable.GetString(5888)
        Me.cust_dev_parm4.HeaderText = StringTable.GetString(5917)
        Me.cust_dev_parm4.Name = StringTable.GetString(5917)
        Me.cust_dev_parm5.HeaderText = StringTable.GetString(5946)
        Me.cust_dev_parm5.Name = StringTable.GetString(5946)
        Me.Column69.HeaderText = StringTable.GetString(1856)
        Me.Column69.Name = StringTable.GetString(5975)
        Me.Column77.HeaderText = StringTable.GetString(5992)
        Me.Column77.Name = StringTable.GetString(6015)
        Me.Column78.HeaderText = StringTable.GetString(6032)
        Me.Column78.Name = StringTable.GetString(6057)
        Me.Column81.HeaderText = StringTable.GetString(6074)
        Me.Column81.Name = StringTable.GetString(6093)
        Me.Column83.HeaderText = StringTable.GetString(2464)
        Me.Column83.Name = StringTable.GetString(6110)
        Me.Column88.HeaderText = StringTable.GetString(6127)
        Me.Column88.Name = StringTable.GetString(6158)
        Me.Column92.HeaderText = StringTable.GetString(6175)
        Me.Column92.Name = StringTable.GetString(6214)
        Me.Column95.HeaderText = StringTable.GetString(6231)
        Me.Column95.Name = StringTable.GetString(6266)
        Me.Column100.HeaderText = StringTable.GetString(6283)
        Me.Column100.Name = StringTable.GetString(6304)
        Me.Column2.HeaderText = StringTable.GetString(6323)
        Me.Column2.Name = StringTable.GetString(6344)
        Me.Column3.HeaderText = StringTable.GetString(6359)
        Me.Column3.Name = StringTable.GetString(6382)
        Me.Column4.HeaderText = StringTable.GetString(6397)
        Me.Column4.Name = StringTable.GetString(6410)
        Me.Column114.HeaderText = StringTable.GetString(6425)
        Me.Column114.Name = StringTable.GetString(6462)
        Me.Column115.HeaderText = StringTable.GetString(6481)
        Me.Column115.Name = StringTable.GetString(6518)
        Me.Column116.HeaderText = StringTable.GetString(6537)
        Me.Column116.Name = StringTable.GetString(6572)
        '
        'o_event_list
        '
        Me.o_event_list.AllowUserToResizeColumns = False
        Me.o_event_list.AllowUserToResizeRows = False
        Me.o_event_list.CausesValidation = False
        Me.o_event_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_event_list.ColumnHeadersVisible = False
        Me.o_event_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column0, Me.Column12, Me.Column13, Me.Column14, Me.Column18, Me.Column20, Me.Column21, Me.Column22, Me.Column23, Me.Column27, Me.Column29, Me.Column30, Me.Column33, Me.Column36, Me.Column37, Me.Column38, Me.Column39, Me.Column40, Me.Column41, Me.Column42, Me.Column43, Me.Column45, Me.Column49, Me.Column50, Me.Column51, Me.Column52, Me.Column53, Me.Column54, Me.Column55, Me.Column56, Me.Column57, Me.Column59, Me.Column60, Me.Column61, Me.Column71, Me.Column73, Me.Column74, Me.Column86, Me.Column87, Me.Column91, Me.Column94, Me.Column96, Me.Column99, Me.Column101, Me.Column102, Me.Column103, Me.Column104, Me.Column105, Me.Column106, Me.Column107, Me.Column108, Me.Column109, Me.Column110, Me.Column111, Me.Column112, Me.Column113})
        Me.o_event_list.EnableHeadersVisualStyles = False
        Me.o_event_list.Location = New System.Drawing.Point(281, 12)
        Me.o_event_list.Margin = New System.Windows.Forms.Padding(2)
        Me.o_event_list.MultiSelect = False
        Me.o_event_list.Name = StringTable.GetString(6591)
        Me.o_event_list.RowHeadersVisible = False
        Me.o_event_list.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_event_list.Size = New System.Drawing.Size(98, 118)
        Me.o_event_list.TabIndex = 1160
        Me.o_event_list.Visible = False
        Me.Column0.HeaderText = StringTable.GetString(6616)
        Me.Column0.Name = StringTable.GetString(6616)
        Me.Column12.HeaderText = StringTable.GetString(6631)
        Me.Column12.Name = StringTable.GetString(6631)
        Me.Column13.HeaderText = StringTable.GetString(6648)
        Me.Column13.Name = StringTable.GetString(6648)
        Me.Column14.HeaderText = StringTable.GetString(6665)
        Me.Column14.Name = StringTable.GetString(6665)
        Me.Column18.HeaderText = StringTable.GetString(6682)
        Me.Column18.Name = StringTable.GetString(6682)
        Me.Column20.HeaderText = StringTable.GetString(6699)
        Me.Column20.Name = StringTable.GetString(6699)
        Me.Column21.HeaderText = StringTable.GetString(6716)
        Me.Column21.Name = StringTable.GetString(6716)
        Me.Column22.HeaderText = StringTable.GetString(6733)
        Me.Column22.Name = StringTable.GetString(6733)
        Me.Column23.HeaderText = StringTable.GetString(6750)
        Me.Column23.Name = StringTable.GetString(6750)
        Me.Column27.HeaderText = StringTable.GetString(6767)
        Me.Column27.Name = StringTable.GetString(6767)
        Me.Column29.HeaderText = StringTable.GetString(6784)
        Me.Column29.Name = StringTable.GetString(6784)
        Me.Column30.HeaderText = StringTable.GetString(6801)
        Me.Column30.Name = StringTable.GetString(6801)
        Me.Column33.HeaderText = StringTable.GetString(6818)
        Me.Column33.Name = StringTable.GetString(6818)
        Me.Column36.HeaderText = StringTable.GetString(6835)
        Me.Column36.Name = StringTable.GetString(6835)
        Me.Column37.HeaderText = StringTable.GetString(6852)
        Me.Column37.Name = StringTable.GetString(6852)
        Me.Column38.HeaderText = StringTable.GetString(6869)
        Me.Column38.Name = StringTable.GetString(6869)
        Me.Column39.HeaderText = StringTable.GetString(6886)
        Me.Column39.Name = StringTable.GetString(6886)
        Me.Column40.HeaderText = StringTable.GetString(6903)
        Me.Column40.Name = StringTable.GetString(6903)
        Me.Column41.HeaderText = StringTable.GetString(6920)
        Me.Column41.Name = StringTable.GetString(6920)
        Me.Column42.HeaderText = StringTable.GetString(6937)
        Me.Column42.Name = StringTable.GetString(6937)
        Me.Column43.HeaderText = StringTable.GetString(6954)
        Me.Column43.Name = StringTable.GetString(6954)
        Me.Column45.HeaderText = StringTable.GetString(6971)
        Me.Column45.Name = StringTable.GetString(6971)
        Me.Column49.HeaderText = StringTable.GetString(6988)
        Me.Column49.Name = StringTable.GetString(6988)
        Me.Column50.HeaderText = StringTable.GetString(7005)
        Me.Column50.Name = StringTable.GetString(7005)
        Me.Column51.HeaderText = StringTable.GetString(7022)
        Me.Column51.Name = StringTable.GetString(7022)
        Me.Column52.HeaderText = StringTable.GetString(7039)
        Me.Column52.Name = StringTable.GetString(7039)
        Me.Column53.HeaderText = StringTable.GetString(7056)
        Me.Column53.Name = StringTable.GetString(7056)
        Me.Column54.HeaderText = StringTable.GetString(7073)
        Me.Column54.Name = StringTable.GetString(7073)
        Me.Column55.HeaderText = StringTable.GetString(7090)
        Me.Column55.Name = StringTable.GetString(7090)
        Me.Column56.HeaderText = StringTable.GetString(7107)
        Me.Column56.Name = StringTable.GetString(7107)
        Me.Column57.HeaderText = StringTable.GetString(7124)
        Me.Column57.Name = StringTable.GetString(7124)
        Me.Column59.HeaderText = StringTable.GetString(7141)
        Me.Column59.Name = StringTable.GetString(7141)
        Me.Column60.HeaderText = StringTable.GetString(7158)
        Me.Column60.Name = StringTable.GetString(7158)
        Me.Column61.HeaderText = StringTable.GetString(7175)
        Me.Column61.Name = StringTable.GetString(7175)
        Me.Column71.HeaderText = StringTable.GetString(7192)
        Me.Column71.Name = StringTable.GetString(7192)
        Me.Column73.HeaderText = StringTable.GetString(7209)
        Me.Column73.Name = StringTable.GetString(7209)
        Me.Column74.HeaderText = StringTable.GetString(7226)
        Me.Column74.Name = StringTable.GetString(7226)
        Me.Column86.HeaderText = StringTable.GetString(7243)
        Me.Column86.Name = StringTable.GetString(7243)
        Me.Column87.HeaderText = StringTable.GetString(7260)
        Me.Column87.Name = StringTable.GetString(7260)
        Me.Column91.HeaderText = StringTable.GetString(7277)
        Me.Column91.Name = StringTable.GetString(7277)
        Me.Column94.HeaderText = StringTable.GetString(7294)
        Me.Column94.Name = StringTable.GetString(7294)
        Me.Column96.HeaderText = StringTable.GetString(7311)
        Me.Column96.Name = StringTable.GetString(7311)
        Me.Column99.HeaderText = StringTable.GetString(7328)
        Me.Column99.Name = StringTable.GetString(7328)
        Me.Column101.HeaderText = StringTable.GetString(7345)
        Me.Column101.Name = StringTable.GetString(7345)
        Me.Column102.HeaderText = StringTable.GetString(7364)
        Me.Column102.Name = StringTable.GetString(7364)
        Me.Column103.HeaderText = StringTable.GetString(7383)
        Me.Column103.Name = StringTable.GetString(7383)
        Me.Column104.HeaderText = StringTable.GetString(7402)
        Me.Column104.Name = StringTable.GetString(7402)
        Me.Column105.HeaderText = StringTable.GetString(7421)
        Me.Column105.Name = StringTable.GetString(7421)
        Me.Column106.HeaderText = StringTable.GetString(7440)
        Me.Column106.Name = StringTable.GetString(7440)
        Me.Column107.HeaderText = StringTable.GetString(7459)
        Me.Column107.Name = StringTable.GetString(7459)
        Me.Column108.HeaderText = StringTable.GetString(7478)
        Me.Column108.Name = StringTable.GetString(7478)
        Me.Column109.HeaderText = StringTable.GetString(7497)
        Me.Column109.Name = StringTable.GetString(7497)
        Me.Column110.HeaderText = StringTable.GetString(7516)
        Me.Column110.Name = StringTable.GetString(7516)
        Me.Column111.HeaderText = StringTable.GetString(7535)
        Me.Column111.Name = StringTable.GetString(7535)
        Me.Column112.HeaderText = StringTable.GetString(7554)
        Me.Column112.Name = StringTable.GetString(7554)
        Me.Column113.HeaderText = StringTable.GetString(7573)
        Me.Column113.Name = StringTable.GetString(7573)
        '
        'o_device_specification
        '
        Me.o_device_specification.AllowUserToResizeColumns = False
        Me.o_device_specification.AllowUserToResizeRows = False
        Me.o_device_specification.CausesValidation = False
        Me.o_device_specification.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_device_specification.ColumnHeadersVisible = False
        Me.o_device_specification.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.Column1, Me.Column48, Me.Column120})
        Me.o_device_specification.EnableHeadersVisualStyles = False
        Me.o_device_specification.Location = New System.Drawing.Point(1259, 149)
        Me.o_device_specification.MultiSelect = False
        Me.o_device_specification.Name = StringTable.GetString(7592)
        Me.o_device_specification.RowHeadersVisible = False
        Me.o_device_specification.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_device_specification.Size = New System.Drawing.Size(118, 118)
        Me.o_device_specification.TabIndex = 1159
        Me.o_device_specification.Visible = False
        Me.DataGridViewTextBoxColumn1.HeaderText = StringTable.GetString(7637)
        Me.DataGridViewTextBoxColumn1.Name = StringTable.GetString(7654)
        Me.DataGridViewTextBoxColumn2.HeaderText = StringTable.GetString(378)
        Me.DataGridViewTextBoxColumn2.Name = StringTable.GetString(7707)
        Me.DataGridViewTextBoxColumn2.Width = 30
        Me.DataGridViewTextBoxColumn3.HeaderText = StringTable.GetString(7760)
        Me.DataGridViewTextBoxColumn3.Name = StringTable.GetString(7777)
        Me.DataGridViewTextBoxColumn4.HeaderText = StringTable.GetString(7830)
        Me.DataGridViewTextBoxColumn4.Name = StringTable.GetString(7863)
        Me.DataGridViewTextBoxColumn5.HeaderText = StringTable.GetString(7916)
        Me.DataGridViewTextBoxColumn5.Name = StringTable.GetString(7943)
        Me.DataGridViewTextBoxColumn6.HeaderText = StringTable.GetString(7996)
        Me.DataGridViewTextBoxColumn6.Name = StringTable.GetString(8023)
        Me.DataGridViewTextBoxColumn7.HeaderText = StringTable.GetString(8076)
        Me.DataGridViewTextBoxColumn7.Name = StringTable.GetString(8101)
        Me.DataGridViewTextBoxColumn8.HeaderText = StringTable.GetString(8154)
        Me.DataGridViewTextBoxColumn8.Name = StringTable.GetString(8185)
        Me.DataGridViewTextBoxColumn9.HeaderText = StringTable.GetString(8238)
        Me.DataGridViewTextBoxColumn9.Name = StringTable.GetString(8267)
        Me.DataGridViewTextBoxColumn10.HeaderText = StringTable.GetString(8320)
        Me.DataGridViewTextBoxColumn10.Name = StringTable.GetString(8351)
        Me.DataGridViewTextBoxColumn11.HeaderText = StringTable.GetString(8406)
        Me.DataGridViewTextBoxColumn11.Name = StringTable.GetString(8435)
        Me.DataGridViewTextBoxColumn12.HeaderText = StringTable.GetString(8490)
        Me.DataGridViewTextBoxColumn12.Name = StringTable.GetString(8523)
        Me.DataGridViewTextBoxColumn13.HeaderText = StringTable.GetString(8578)
        Me.DataGridViewTextBoxColumn13.Name = StringTable.GetString(8607)
        Me.DataGridViewTextBoxColumn14.HeaderText = StringTable.GetString(7830)
        Me.DataGridViewTextBoxColumn14.Name = StringTable.GetString(8662)
        Me.DataGridViewTextBoxColumn15.HeaderText = StringTable.GetString(8717)
        Me.DataGridViewTextBoxColumn15.Name = StringTable.GetString(8750)
        Me.DataGridViewTextBoxColumn16.HeaderText = StringTable.GetString(8805)
        Me.DataGridViewTextBoxColumn16.Name = StringTable.GetString(8842)
        Me.DataGridViewTextBoxColumn17.HeaderText = StringTable.GetString(8897)
        Me.DataGridViewTextBoxColumn17.Name = StringTable.GetString(8922)
        Me.DataGridViewTextBoxColumn18.HeaderText = StringTable.GetString(8977)
        Me.DataGridViewTextBoxColumn18.Name = StringTable.GetString(9000)
        Me.DataGridViewTextBoxColumn19.HeaderText = StringTable.GetString(9055)
        Me.DataGridViewTextBoxColumn19.Name = StringTable.GetString(9080)
        Me.DataGridViewTextBoxColumn20.HeaderText = StringTable.GetString(9135)
        Me.DataGridViewTextBoxColumn20.Name = StringTable.GetString(9158)
        Me.DataGridViewTextBoxColumn21.HeaderText = StringTable.GetString(9213)
        Me.DataGridViewTextBoxColumn21.Name = StringTable.GetString(9238)
        Me.DataGridViewTextBoxColumn22.HeaderText = StringTable.GetString(9293)
        Me.DataGridViewTextBoxColumn22.Name = StringTable.GetString(9316)
        Me.DataGridViewTextBoxColumn23.HeaderText = StringTable.GetString(9371)
        Me.DataGridViewTextBoxColumn23.Name = StringTable.GetString(9396)
        Me.DataGridViewTextBoxColumn24.HeaderText = StringTable.GetString(9451)
        Me.DataGridViewTextBoxColumn24.Name = StringTable.GetString(9474)
        Me.DataGridViewTextBoxColumn25.HeaderText = StringTable.GetString(9529)
        Me.DataGridViewTextBoxColumn25.Name = StringTable.GetString(9554)
        Me.DataGridViewTextBoxColumn26.HeaderText = StringTable.GetString(9609)
        Me.DataGridViewTextBoxColumn26.Name = StringTable.GetString(9632)
        Me.DataGridViewTextBoxColumn27.HeaderText = StringTable.GetString(9687)
        Me.DataGridViewTextBoxColumn27.Name = StringTable.GetString(9712)
        Me.DataGridViewTextBoxColumn28.HeaderText = StringTable.GetString(9767)
        Me.DataGridViewTextBoxColumn28.Name = StringTable.GetString(9790)
        Me.DataGridViewTextBoxColumn29.HeaderText = StringTable.GetString(9845)
        Me.DataGridViewTextBoxColumn29.Name = StringTable.GetString(9870)
        Me.DataGridViewTextBoxColumn30.HeaderText = StringTable.GetString(162)
        Me.DataGridViewTextBoxColumn30.Name = StringTable.GetString(9925)
        Me.DataGridViewTextBoxColumn31.HeaderText = StringTable.GetString(5148)
        Me.DataGridViewTextBoxColumn31.Name = StringTable.GetString(9980)
        Me.DataGridViewTextBoxColumn32.HeaderText = StringTable.GetString(10035)
        Me.DataGridViewTextBoxColumn32.Name = StringTable.GetString(10072)
        Me.DataGridViewTextBoxColumn33.HeaderText = StringTable.GetString(10127)
        Me.DataGridViewTextBoxColumn33.Name = StringTable.GetString(10152)
        Me.DataGridViewTextBoxColumn34.HeaderText = StringTable.GetString(858)
        Me.DataGridViewTextBoxColumn34.Name = StringTable.GetString(10207)
        Me.Column1.HeaderText = StringTable.GetString(10262)
        Me.Column1.Name = StringTable.GetString(10285)
        Me.Column48.HeaderText = StringTable.GetString(10300)
        Me.Column48.Name = StringTable.GetString(10323)
        Me.Column120.HeaderText = StringTable.GetString(914)
        Me.Column120.Name = StringTable.GetString(10340)
        '
        'o_template
        '
        Me.o_template.AllowUserToResizeColumns = False
        Me.o_template.AllowUserToResizeRows = False
        Me.o_template.CausesValidation = False
        Me.o_template.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_template.ColumnHeadersVisible = False
        Me.o_template.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column58, Me.Column46, Me.Column47, Me.Column117})
        Me.o_template.EnableHeadersVisualStyles = False
        Me.o_template.Location = New System.Drawing.Point(960, 11)
        Me.o_template.Margin = New System.Windows.Forms.Padding(2)
        Me.o_template.MultiSelect = False
        Me.o_template.Name = StringTable.GetString(10359)
        Me.o_template.RowHeadersVisible = False
        Me.o_template.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_template.Size = New System.Drawing.Size(101, 119)
        Me.o_template.TabIndex = 1172
        Me.o_template.Visible = False
        Me.Column5.HeaderText = StringTable.GetString(162)
        Me.Column5.Name = StringTable.GetString(10380)
        Me.Column6.HeaderText = StringTable.GetString(10395)
        Me.Column6.Name = StringTable.GetString(10418)
        Me.Column7.HeaderText = StringTable.GetString(1221)
        Me.Column7.Name = StringTable.GetString(10433)
        Me.Column8.HeaderText = StringTable.GetString(10448)
        Me.Column8.Name = StringTable.GetString(10455)
        Me.Column9.HeaderText = StringTable.GetString(10470)
        Me.Column9.Name = StringTable.GetString(10503)
        Me.Column10.HeaderText = StringTable.GetString(10518)
        Me.Column10.Name = StringTable.GetString(10553)
        Me.Column11.HeaderText = StringTable.GetString(10570)
        Me.Column11.Name = StringTable.GetString(10599)
        Me.Column58.HeaderText = StringTable.GetString(10616)
        Me.Column58.Name = StringTable.GetString(10643)
        Me.Column46.HeaderText = StringTable.GetString(10660)
        Me.Column46.Name = StringTable.GetString(10689)
        Me.Column47.HeaderText = StringTable.GetString(10706)
        Me.Column47.Name = StringTable.GetString(10725)
        Me.Column117.HeaderText = StringTable.GetString(6283)
        Me.Column117.Name = StringTable.GetString(10742)
        '
        'o_finger
        '
        Me.o_finger.AllowUserToResizeColumns = False
        Me.o_finger.AllowUserToResizeRows = False
        Me.o_finger.CausesValidation = False
        Me.o_finger.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_finger.ColumnHeadersVisible = False
        Me.o_finger.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64, Me.DataGridViewTextBoxColumn65, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67, Me.DataGridViewTextBoxColumn68, Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn70, Me.DataGridViewTextBoxColumn71, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.DataGridViewTextBoxColumn76, Me.DataGridViewTextBoxColumn77, Me.DataGridViewTextBoxColumn78})
        Me.o_finger.EnableHeadersVisualStyles = False
        Me.o_finger.Location = New System.Drawing.Point(658, 243)
        Me.o_finger.MultiSelect = False
        Me.o_finger.Name = StringTable.GetString(10761)
        Me.o_finger.RowHeadersVisible = False
        Me.o_finger.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_finger.Size = New System.Drawing.Size(126, 119)
        Me.o_finger.TabIndex = 1173
        Me.o_finger.Visible = False
        Me.DataGridViewTextBoxColumn58.HeaderText = StringTable.GetString(10778)
        Me.DataGridViewTextBoxColumn58.Name = StringTable.GetString(10809)
        Me.DataGridViewTextBoxColumn58.Width = 50
        Me.DataGridViewTextBoxColumn59.HeaderText = StringTable.GetString(10864)
        Me.DataGridViewTextBoxColumn59.Name = StringTable.GetString(10895)
        Me.DataGridViewTextBoxColumn59.Width = 50
        Me.DataGridViewTextBoxColumn60.HeaderText = StringTable.GetString(10950)
        Me.DataGridViewTextBoxColumn60.Name = StringTable.GetString(10979)
        Me.DataGridViewTextBoxColumn60.Width = 50
        Me.DataGridViewTextBoxColumn61.HeaderText = StringTable.GetString(11034)
        Me.DataGridViewTextBoxColumn61.Name = StringTable.GetString(11061)
        Me.DataGridViewTextBoxColumn61.Width = 50
        Me.DataGridViewTextBoxColumn62.HeaderText = StringTable.GetString(11116)
        Me.DataGridViewTextBoxColumn62.Name = StringTable.GetString(11151)
        Me.DataGridViewTextBoxColumn62.Width = 50
        Me.DataGridViewTextBoxColumn63.HeaderText = StringTable.GetString(11206)
        Me.DataGridViewTextBoxColumn63.Name = StringTable.GetString(11229)
        Me.DataGridViewTextBoxColumn63.Width = 50
        Me.DataGridViewTextBoxColumn64.HeaderText = StringTable.GetString(11206)
        Me.DataGridViewTextBoxColumn64.Name = StringTable.GetString(11284)
        Me.DataGridViewTextBoxColumn65.HeaderText = StringTable.GetString(11206)
        Me.DataGridViewTextBoxColumn65.Name = StringTable.GetString(11339)
        Me.DataGridViewTextBoxColumn65.Width = 50
        Me.DataGridViewTextBoxColumn66.HeaderText = StringTable.GetString(11206)
        Me.DataGridViewTextBoxColumn66.Name = StringTable.GetString(11394)
        Me.DataGridViewTextBoxColumn67.HeaderText = StringTable.GetString(11206)
        Me.DataGridViewTextBoxColumn67.Name = StringTable.GetString(11449)
        Me.DataGridViewTextBoxColumn67.Width = 25
        Me.DataGridViewTextBoxColumn68.HeaderText = StringTable.GetString(11206)
        Me.DataGridViewTextBoxColumn68.Name = StringTable.GetString(11504)
        Me.DataGridViewTextBoxColumn68.Width = 30
        Me.DataGridViewTextBoxColumn69.HeaderText = StringTable.GetString(11559)
        Me.DataGridViewTextBoxColumn69.Name = StringTable.GetString(11590)
        Me.DataGridViewTextBoxColumn69.Width = 30
        Me.DataGridViewTextBoxColumn70.HeaderText = StringTable.GetString(11645)
        Me.DataGridViewTextBoxColumn70.Name = StringTable.GetString(11674)
        Me.DataGridViewTextBoxColumn70.Width = 50
        Me.DataGridViewTextBoxColumn71.HeaderText = StringTable.GetString(11729)
        Me.DataGridViewTextBoxColumn71.Name = StringTable.GetString(11780)
        Me.DataGridViewTextBoxColumn72.HeaderText = StringTable.GetString(11835)
        Me.DataGridViewTextBoxColumn72.Name = StringTable.GetString(11882)
        Me.DataGridViewTextBoxColumn72.Width = 50
        Me.DataGridViewTextBoxColumn73.HeaderText = StringTable.GetString(11937)
        Me.DataGridViewTextBoxColumn73.Name = StringTable.GetString(11988)
        Me.DataGridViewTextBoxColumn73.Width = 50
        Me.DataGridViewTextBoxColumn74.HeaderText = StringTable.GetString(12043)
        Me.DataGridViewTextBoxColumn74.Name = StringTable.GetString(12092)
        Me.DataGridViewTextBoxColumn74.Width = 40
        Me.DataGridViewTextBoxColumn75.HeaderText = StringTable.GetString(12147)
        Me.DataGridViewTextBoxColumn75.Name = StringTable.GetString(12200)
        Me.DataGridViewTextBoxColumn75.Width = 40
        Me.DataGridViewTextBoxColumn76.HeaderText = StringTable.GetString(12255)
        Me.DataGridViewTextBoxColumn76.Name = StringTable.GetString(12300)
        Me.DataGridViewTextBoxColumn76.Width = 25
        Me.DataGridViewTextBoxColumn77.HeaderText = StringTable.GetString(11206)
        Me.DataGridViewTextBoxColumn77.Name = StringTable.GetString(12355)
        Me.DataGridViewTextBoxColumn78.HeaderText = StringTable.GetString(11206)
        Me.DataGridViewTextBoxColumn78.Name = StringTable.GetString(12410)
        '
        'o_user_config
        '
        Me.o_user_config.AllowUserToResizeColumns = False
        Me.o_user_config.AllowUserToResizeRows = False
        Me.o_user_config.CausesValidation = False
        Me.o_user_config.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.o_user_config.ColumnHeadersVisible = False
        Me.o_user_config.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column124, Me.Column125, Me.Column126, Me.Column127, Me.Column128, Me.Column129, Me.Column130, Me.Column131, Me.Column132, Me.Column133, Me.Column134, Me.Column135, Me.Column136, Me.Column137, Me.Column138, Me.Column139, Me.Column140, Me.Column141, Me.Column142, Me.Column143, Me.Column144, Me.Column145, Me.Column146, Me.Column147, Me.Column148, Me.Column149, Me.Column150, Me.Column151, Me.Column152, Me.Column153, Me.Column154, Me.Column155, Me.Column156, Me.Column157, Me.Column158, Me.Column159, Me.Column160, Me.Column161, Me.Column162, Me.Column163, Me.Column164})
        Me.o_user_config.EnableHeadersVisualStyles = False
        Me.o_user_config.Location = New System.Drawing.Point(801, 243)
        Me.o_user_config.Margin = New System.Windows.Forms.Padding(2)
        Me.o_user_config.MultiSelect = False
        Me.o_user_config.Name = StringTable.GetString(12465)
        Me.o_user_config.RowHeadersVisible = False
        Me.o_user_config.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.o_user_config.Size = New System.Drawing.Size(106, 119)
        Me.o_user_config.TabIndex = 1174
        Me.o_user_config.Visible = False
        Me.Column124.HeaderText = StringTable.GetString(12492)
        Me.Column124.Name = StringTable.GetString(12535)
        Me.Column125.HeaderText = StringTable.GetString(12554)
        Me.Column125.Name = StringTable.GetString(12575)
        Me.Column126.HeaderText = StringTable.GetString(12594)
        Me.Column126.Name = StringTable.GetString(12617)
        Me.Column127.HeaderText = StringTable.GetString(12636)
        Me.Column127.Name = StringTable.GetString(12655)
        Me.Column128.HeaderText = StringTable.GetString(12674)
        Me.Column128.Name = StringTable.GetString(12713)
        Me.Column129.HeaderText = StringTable.GetString(12732)
        Me.Column129.Name = StringTable.GetString(12785)
        Me.Column130.HeaderText = StringTable.GetString(12804)
        Me.Column130.Name = StringTable.GetString(12853)
        Me.Column131.HeaderText = StringTable.GetString(12872)
        Me.Column131.Name = StringTable.GetString(12911)
        Me.Column132.HeaderText = StringTable.GetString(11206)
        Me.Column132.Name = StringTable.GetString(12930)
        Me.Column133.HeaderText = StringTable.GetString(11206)
        Me.Column133.Name = StringTable.GetString(12949)
        Me.Column134.HeaderText = StringTable.GetString(11206)
        Me.Column134.Name = StringTable.GetString(12968)
        Me.Column135.HeaderText = StringTable.GetString(12987)
        Me.Column135.Name = StringTable.GetString(13014)
        Me.Column136.HeaderText = StringTable.GetString(11206)
        Me.Column136.Name = StringTable.GetString(13033)
        Me.Column137.HeaderText = StringTable.GetString(11206)
        Me.Column137.Name = StringTable.GetString(13052)
        Me.Column138.HeaderText = StringTable.GetString(13071)
        Me.Column138.Name = StringTable.GetString(13098)
        Me.Column139.HeaderText = StringTable.GetString(13117)
        Me.Column139.Name = StringTable.GetString(13160)
        Me.Column140.HeaderText = StringTable.GetString(13179)
        Me.Column140.Name = StringTable.GetString(13206)
        Me.Column141.HeaderText = StringTable.GetString(13225)
        Me.Column141.Name = StringTable.GetString(13272)
        Me.Column142.HeaderText = StringTable.GetString(13291)
        Me.Column142.Name = StringTable.GetString(13332)
        Me.Column143.HeaderText = StringTable.GetString(13351)
        Me.Column143.Name = StringTable.GetString(13412)
        Me.Column144.HeaderText = StringTable.GetString(13431)
        Me.Column144.Name = StringTable.GetString(13464)
        Me.Column145.HeaderText = StringTable.GetString(13483)
        Me.Column145.Name = StringTable.GetString(13532)
        Me.Column146.HeaderText = StringTable.GetString(13551)
        Me.Column146.Name = StringTable.GetString(13588)
        Me.Column147.HeaderText = StringTable.GetString(13607)
        Me.Column147.Name = StringTable.GetString(13648)
        Me.Column148.HeaderText = StringTable.GetString(11206)
        Me.Column148.Name = StringTable.GetString(13667)
        Me.Column149.HeaderText = StringTable.GetString(13686)
        Me.Column149.Name = StringTable.GetString(13737)
        Me.Column150.HeaderText = StringTable.GetString(11206)
        Me.Column150.Name = StringTable.GetString(13756)
        Me.Column151.HeaderText = StringTable.GetString(13775)
        Me.Column151.Name = StringTable.GetString(13808)
        Me.Column152.HeaderText = StringTable.GetString(13827)
        Me.Column152.Name = StringTable.GetString(13858)
        Me.Column153.HeaderText = StringTable.GetString(13877)
        Me.Column153.Name = StringTable.GetString(13930)
        Me.Column154.HeaderText = StringTable.GetString(13949)
        Me.Column154.Name = StringTable.GetString(13988)
        Me.Column155.HeaderText = StringTable.GetString(14007)
        Me.Column155.Name = StringTable.GetString(14054)
        Me.Column156.HeaderText = StringTable.GetString(14073)
        Me.Column156.Name = StringTable.GetString(14126)
        Me.Column157.HeaderText = StringTable.GetString(14145)
        Me.Column157.Name = StringTable.GetString(14200)
        Me.Column158.HeaderText = StringTable.GetString(14219)
        Me.Column158.Name = StringTable.GetString(14268)
        Me.Column159.HeaderText = StringTable.GetString(14287)
        Me.Column159.Name = StringTable.GetString(14350)
        Me.Column160.HeaderText = StringTable.GetString(14369)
        Me.Column160.Name = StringTable.GetString(14432)
        Me.Column161.HeaderText = StringTable.GetString(14451)
        Me.Column161.Name = StringTable.GetString(14498)
        Me.Column162.HeaderText = StringTable.GetString(14517)
        Me.Column162.Name = StringTable.GetString(14548)
        Me.Column163.HeaderText = StringTable.GetString(14567)
        Me.Column163.Name = StringTable.GetString(14608)
        Me.Column164.HeaderText = StringTable.GetString(14627)
        Me.Column164.Name = StringTable.GetString(14670)
        '
        'event_save_list
        '
        Me.event_save_list.FormattingEnabled = True
        Me.event_save_list.Location = New System.Drawing.Point(1310, 498)
        Me.event_save_list.Name = StringTable.GetString(14689)
        Me.event_save_list.Size = New System.Drawing.Size(120, 95)
        Me.event_save_list.TabIndex = 1243
        '
        'frm_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1442, 605)
        Me.Controls.Add(Me.event_save_list)
        Me.Controls.Add(Me.o_user_config)
        Me.Controls.Add(Me.o_finger)
        Me.Controls.Add(Me.o_template)
        Me.Controls.Add(Me.o_node_commands)
        Me.Controls.Add(Me.o_log_list)
        Me.Controls.Add(Me.o_system_list)
        Me.Controls.Add(Me.o_node_command_options)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.o_device_command_list)
        Me.Controls.Add(Me.o_config_list)
        Me.Controls.Add(Me.o_email_list)
        Me.Controls.Add(Me.o_controller_list)
        Me.Controls.Add(Me.o_category_list)
        Me.Controls.Add(Me.o_node_list)
        Me.Controls.Add(Me.o_event_list)
        Me.Controls.Add(Me.o_device_specification)
        Me.Name = StringTable.GetString(14720)
        Me.Text = StringTable.GetString(14737)
        CType(Me.o_node_commands, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_log_list, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_system_list, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.o_device_command_list, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_config_list, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_email_list, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_controller_list, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_category_list, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_node_list, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_event_list, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_device_specification, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_template, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_finger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.o_user_config, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
