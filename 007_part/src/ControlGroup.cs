// ControlGroup (003) is ColumnLayoutPanel.
global using ControlGroup = ColumnLayoutPanel;
