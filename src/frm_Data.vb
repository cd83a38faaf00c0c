<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each grid below holds a list of program data on this hidden form; its layout is fixed in
    ''' ConfigureGrids when the form loads.
    ''' </summary>
    Friend WithEvents o_node_commands As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' o_log_list through o_user_config are the other thirteen grids, fourteen in all with
    ''' o_node_commands. All fourteen go through the sizing pass in ConfigureGrids, but only twelve
    ''' go through the lockdown pass.
    ''' </summary>
    Friend WithEvents o_log_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_system_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_device_command_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_config_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_email_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_controller_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_category_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_node_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_event_list As System.Windows.Forms.DataGridView
    Friend WithEvents o_device_specification As System.Windows.Forms.DataGridView
    Friend WithEvents o_template As System.Windows.Forms.DataGridView
    Friend WithEvents o_finger As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' o_user_config is one of the two grids the lockdown pass skips. Its visibility, headers,
    ''' selection mode and user row resizing therefore keep their designer values; Load changes only
    ''' its sizing modes.
    ''' </summary>
    Friend WithEvents o_user_config As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Text-box columns show and edit each cell value as text. ConfigureGrids never touches them.
    ''' While a column's own AutoSizeMode stays at NotSet it follows its grid's AutoSizeColumnsMode,
    ''' which the sizing pass sets to None, so its width stays as given.
    ''' </summary>
    Friend WithEvents Column114 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column115 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column116 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is a ListBox rather than a grid, so neither pass in ConfigureGrids reaches it, and it
    ''' keeps all its designer settings, including Visible. It has none of the DataGridView sizing
    ''' or header properties, so the grid blocks could not simply be copied for it.
    ''' </summary>
    Friend WithEvents event_save_list As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Runs on the form's Load event, so until the form first loads every grid keeps its designer
    ''' settings. All grids declared above get fixed sizing here. The second pass, which hides and
    ''' locks the grids, leaves out o_user_config and o_finger.
    ''' </summary>
    Private Sub ConfigureGrids(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' With both auto-size modes at None, adding or editing rows does not make the grid
        ' re-measure every row and column. This keeps bulk loads cheap for grids that only hold
        ' data. Widths and heights stay at whatever the columns and rows were given.
        o_node_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_node_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        ' DisableResizing fixes the height of the column-header row so the user cannot drag it.
        ' The lockdown pass sets this same value again for twelve grids. For o_user_config and
        ' o_finger the sizing pass is the only place it is set, so dropping it here would change
        ' only those two.
        o_node_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        ' Each block in this pass sets the same three properties on one grid. Nothing loops over
        ' the form's controls, so a grid added to the form needs its own block here to get fixed
        ' sizing.
        o_config_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_config_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_config_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        ' o_user_config gets only this sizing block. It keeps its designer values for Visible,
        ' MultiSelect, header visibility and user row resizing after Load.
        o_user_config.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_user_config.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_user_config.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        ' o_finger, like o_user_config, is sized here but has no block in the lockdown pass. Its
        ' display and selection settings after Load are whatever the designer gave it.
        o_finger.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_finger.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_finger.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_log_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_log_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_log_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_device_specification.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_device_specification.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_device_specification.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_category_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_category_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_category_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_email_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_email_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_email_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_controller_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_controller_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_controller_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_template.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_template.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_template.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_event_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_event_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_event_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_node_commands.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_node_commands.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_node_commands.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        o_device_command_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_device_command_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_device_command_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        ' o_system_list ends the sizing pass. Each block touches only its own grid, so the order
        ' of the blocks has no effect on the result.
        o_system_list.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        o_system_list.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        o_system_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        ' These grids hold data rather than take user input, so each gets the same lockdown: no
        ' row resizing, no headers, one selection at a time, and no display.
        o_node_list.AllowUserToResizeRows = False
        ' With CausesValidation off, moving focus into this grid does not raise Validating on the
        ' control that loses focus.
        o_node_list.CausesValidation = False
        ' Hiding the column headers only stops them being drawn. Each column keeps its Name and
        ' HeaderText, so code can still look up a column by name.
        o_node_list.ColumnHeadersVisible = False
        ' This repeats the value the sizing pass already set for o_node_list, so for this grid
        ' either line alone gives the same result.
        o_node_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' With header visual styles off, any header drawing uses the grid's own header styles
        ' instead of the system theme. This has no visible effect while both kinds of header are
        ' hidden.
        o_node_list.EnableHeadersVisualStyles = False
        ' At most one cell or row can be selected, so code reading the selection sees zero or one
        ' entry, never several.
        o_node_list.MultiSelect = False
        ' With row headers hidden and their width locked, no row-header strip is drawn and none
        ' can be dragged wider.
        o_node_list.RowHeadersVisible = False
        o_node_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        ' A hidden grid still keeps its rows, columns and cell values, so other code can read and
        ' write them while nothing is shown.
        o_node_list.Visible = False

        ' o_config_list gets the same nine settings as o_node_list, in the same order. Every block
        ' in this pass has to list all nine itself, because no shared routine applies them.
        o_config_list.AllowUserToResizeRows = False
        o_config_list.CausesValidation = False
        o_config_list.ColumnHeadersVisible = False
        o_config_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_config_list.EnableHeadersVisualStyles = False
        o_config_list.MultiSelect = False
        o_config_list.RowHeadersVisible = False
        o_config_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_config_list.Visible = False

        ' o_log_list is handled exactly like the blocks around it. Once hidden, any rows written
        ' to it are kept in the grid but not shown on this form.
        o_log_list.AllowUserToResizeRows = False
        o_log_list.CausesValidation = False
        o_log_list.ColumnHeadersVisible = False
        o_log_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_log_list.EnableHeadersVisualStyles = False
        o_log_list.MultiSelect = False
        o_log_list.RowHeadersVisible = False
        o_log_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_log_list.Visible = False

        o_device_specification.AllowUserToResizeRows = False
        o_device_specification.CausesValidation = False
        o_device_specification.ColumnHeadersVisible = False
        o_device_specification.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_device_specification.EnableHeadersVisualStyles = False
        o_device_specification.MultiSelect = False
        o_device_specification.RowHeadersVisible = False
        o_device_specification.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_device_specification.Visible = False

        ' From here to the end, each block repeats the same nine lines for one more grid. A
        ' setting changed for one grid does not carry over to the others unless each block is
        ' edited.
        o_category_list.AllowUserToResizeRows = False
        o_category_list.CausesValidation = False
        o_category_list.ColumnHeadersVisible = False
        o_category_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_category_list.EnableHeadersVisualStyles = False
        o_category_list.MultiSelect = False
        o_category_list.RowHeadersVisible = False
        o_category_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_category_list.Visible = False

        o_email_list.AllowUserToResizeRows = False
        o_email_list.CausesValidation = False
        o_email_list.ColumnHeadersVisible = False
        o_email_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_email_list.EnableHeadersVisualStyles = False
        o_email_list.MultiSelect = False
        o_email_list.RowHeadersVisible = False
        o_email_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_email_list.Visible = False

        o_controller_list.AllowUserToResizeRows = False
        o_controller_list.CausesValidation = False
        o_controller_list.ColumnHeadersVisible = False
        o_controller_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_controller_list.EnableHeadersVisualStyles = False
        o_controller_list.MultiSelect = False
        o_controller_list.RowHeadersVisible = False
        o_controller_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_controller_list.Visible = False

        o_template.AllowUserToResizeRows = False
        o_template.CausesValidation = False
        o_template.ColumnHeadersVisible = False
        o_template.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_template.EnableHeadersVisualStyles = False
        o_template.MultiSelect = False
        o_template.RowHeadersVisible = False
        o_template.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_template.Visible = False

        o_event_list.AllowUserToResizeRows = False
        o_event_list.CausesValidation = False
        o_event_list.ColumnHeadersVisible = False
        o_event_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_event_list.EnableHeadersVisualStyles = False
        o_event_list.MultiSelect = False
        o_event_list.RowHeadersVisible = False
        o_event_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_event_list.Visible = False

        o_node_commands.AllowUserToResizeRows = False
        o_node_commands.CausesValidation = False
        o_node_commands.ColumnHeadersVisible = False
        o_node_commands.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_node_commands.EnableHeadersVisualStyles = False
        o_node_commands.MultiSelect = False
        o_node_commands.RowHeadersVisible = False
        o_node_commands.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_node_commands.Visible = False

        o_device_command_list.AllowUserToResizeRows = False
        o_device_command_list.CausesValidation = False
        o_device_command_list.ColumnHeadersVisible = False
        o_device_command_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_device_command_list.EnableHeadersVisualStyles = False
        o_device_command_list.MultiSelect = False
        o_device_command_list.RowHeadersVisible = False
        o_device_command_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_device_command_list.Visible = False

        ' o_system_list closes the lockdown pass. Since o_user_config and o_finger have no block
        ' in this pass, Load leaves them as the only two grids with their designer visibility and
        ' selection settings.
        o_system_list.AllowUserToResizeRows = False
        o_system_list.CausesValidation = False
        o_system_list.ColumnHeadersVisible = False
        o_system_list.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        o_system_list.EnableHeadersVisualStyles = False
        o_system_list.MultiSelect = False
        o_system_list.RowHeadersVisible = False
        o_system_list.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        o_system_list.Visible = False

    End Sub

    ''' <summary>
    ''' Handles wires this to the CellContentClick event of o_config_list, which is raised only when
    ''' a click lands on a cell's content, such as its text, and not on empty cell space. In the
    ''' event data, e.RowIndex is -1 when the click is on a header. Once ConfigureGrids has hidden
    ''' the grid the user cannot click it, so the event comes only from a click made while the grid
    ''' is shown.
    ''' </summary>
    Private Sub OnDataGridCellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles o_config_list.CellContentClick

    End Sub

    ''' <summary>
    ''' This handles CellContentClick of o_node_list only and is not connected to o_config_list. The
    ''' same rules apply as for the handler above: it fires only on content clicks, e.RowIndex is -1
    ''' for a header, and there are no user clicks while the grid is hidden.
    ''' </summary>
    Private Sub OnDataGridCellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles o_node_list.CellContentClick

    End Sub

End Class
