''' <summary>
''' The Stat arrays are parallel, one slot per stat at the same index; each starts with one element
''' so index 0 exists before any stat is stored.
''' </summary>
Public Class StatsListDatum
    Public ListFileName As String          '<ListFileName Name="TestStats.txt">
    Public ListTextName As String          '<ListTextName Name="List Text Example">
    ''' <summary>
    ''' Defaults to True unless a saved value sets it.
    ''' </summary>
    Public ListFormatColumns As Boolean = True '<ListFormatColumns Value="False"/>
    Public ListRolloutMode As Boolean      '<ListRolloutMode Value="True"/>
    Public ListRolloutDistance As Single   '<ListRolloutDistance Value="55.5" RolloutIndex="1"/>
    Public ListRolloutUnitsIndex As Integer  '<ListRolloutDistance Value="55.5" RolloutIndex="1"/>
    Public ListDisplayUnitsIndex As Integer '<ListDisplayUnits Mode="0"/>


    'Stats in the list...
    Public StatSelected() As Boolean = New Boolean(0) {}    '<StatsData Name="Stat1" Selected="1" Checked="1" StatType="3" RunType="2">
    Public StatName() As String = New String(0) {}             '<StatsData Name="Stat1" Selected="1" Checked="1" StatType="3" RunType="2">
    ''' <summary>
    ''' Its starting slot holds an empty string, while StatName and StatHeader2Text start with
    ''' Nothing.
    ''' </summary>
    Public StatHeader1Text() As String = {""}    '<StatsData Name="Stat1" Selected="1" Checked="1" Header1Text="10' BC Depth" Header2Text="10' DIST" StatType="3" RunType="2">
    Public StatHeader2Text() As String = New String(0) {}      '<StatsData Name="Stat1" Selected="1" Checked="1" Header1Text="10' BC Depth" Header2Text="10' DIST" StatType="3" RunType="2">
    Public StatChecked() As Boolean = New Boolean(0) {}         '<StatsData Name="Stat1" Selected="1" Checked="1" StatType="3" RunType="2">
    Public StatType() As Integer = New Integer(0) {}             '<StatsData Name="Stat1" Selected="1" Checked="1" StatType="3" RunType="2">
    Public StatRunType() As Integer = New Integer(0) {}         '<StatsData Name="Stat1" Selected="1" Checked="1" StatType="3" RunType="2">

    'Measured Stats...
    Public StatStartMeas() As Single = New Single(0) {} '<MeasuredStat Name="Stat1" Start="111" StartUnits="inUS" End="333" EndUnits="inUS">
    Public StatEndMeas() As Single = New Single(0) {} '<MeasuredStat Name="Stat1" Start="111" StartUnits="inUS" End="333" EndUnits="inUS">
    Public StatMeasUnits() As String = New String(0) {} '<MeasuredStat Name="Stat1" Start="111" StartUnits="inUS" End="333" EndUnits="inUS">

    'Value computed for each stat from measurements
    Public StatValue() As Single = New Single(0) {}


End Class
