' Fills the form's drop-down lists, one numeric ID per entry, with display text from
' Reporting.StringTable.ReadString. Each box gets a single AddRange call, so an entry's index in a
' box equals its position in the array written here. Many boxes reuse the same IDs in different
' orders and lengths, so the same text can sit at different indexes from box to box. AddRange
' appends rather than replaces, so the method is meant to run once per form instance while the
' lists are empty.
Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The boxes are filled one after another and none depends on another, so their order here only
    ''' affects readability. Calling this a second time would append a duplicate copy of every
    ''' entry.
    ''' </summary>
    Private Sub PopulateComboBoxes()

        ' Twelve entries. This list, FilterCombo and MonthCombo all start with ID 5922, so index 0
        ' shows the same text in all three. The last six IDs here are used by no other list.
        NinthComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(5922),
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(2962),
            Reporting.StringTable.ReadString(2942),
            Reporting.StringTable.ReadString(2922),
            Reporting.StringTable.ReadString(2885),
            Reporting.StringTable.ReadString(435369),
            Reporting.StringTable.ReadString(306711)})
        ' Thirteen entries: FirstComboBox's twelve in the same order, then ID 6104, so indexes 0
        ' to 11 line up with FirstComboBox. The first ten also match TenthComboBox, ThirdComboBox
        ' and ColumnCombo.
        SeventhComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(28412),
            Reporting.StringTable.ReadString(28415),
            Reporting.StringTable.ReadString(20644),
            Reporting.StringTable.ReadString(93013),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(6104)})
        ' Sixteen entries. ID 460924 at index 0 appears only here, and the other fifteen are
        ' exactly EleventhComboBox's items. An index here is therefore one more than the same
        ' text's index there; for example, ID 6104 is index 15 here and 14 there.
        EighthComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(460924),
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(92501),
            Reporting.StringTable.ReadString(93026),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(5956),
            Reporting.StringTable.ReadString(5992),
            Reporting.StringTable.ReadString(6028),
            Reporting.StringTable.ReadString(6064),
            Reporting.StringTable.ReadString(6104)})
        ' Twelve entries. The first ten match TwelfthComboBox in order, and IDs 5938 and 6104 are
        ' added at the end. Because three entries come first, ID 28406 is index 3 here rather than
        ' 0 as in the shorter lists.
        FourthComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(102417),
            Reporting.StringTable.ReadString(461723),
            Reporting.StringTable.ReadString(102431),
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(6104)})
        ' Twelve entries whose IDs appear in no other list, so its indexes have no counterpart in
        ' the other boxes.
        SecondComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(461732),
            Reporting.StringTable.ReadString(461739),
            Reporting.StringTable.ReadString(461746),
            Reporting.StringTable.ReadString(461757),
            Reporting.StringTable.ReadString(459260),
            Reporting.StringTable.ReadString(461764),
            Reporting.StringTable.ReadString(461777),
            Reporting.StringTable.ReadString(461800),
            Reporting.StringTable.ReadString(461821),
            Reporting.StringTable.ReadString(461856),
            Reporting.StringTable.ReadString(461883),
            Reporting.StringTable.ReadString(461924)})
        ' Ten entries with the same IDs, in the same order, as ThirdComboBox and ColumnCombo, so a
        ' selected index gives the same text in all three.
        TenthComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(28412),
            Reporting.StringTable.ReadString(28415),
            Reporting.StringTable.ReadString(20644),
            Reporting.StringTable.ReadString(93013),
            Reporting.StringTable.ReadString(20647)})
        ' Fifteen entries: EighthComboBox without its leading ID 460924. Its last ten equal
        ' SixthComboBox's whole list shifted by five, so ID 20647 is index 5 here and index 0
        ' there.
        EleventhComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(92501),
            Reporting.StringTable.ReadString(93026),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(5956),
            Reporting.StringTable.ReadString(5992),
            Reporting.StringTable.ReadString(6028),
            Reporting.StringTable.ReadString(6064),
            Reporting.StringTable.ReadString(6104)})
        ' Ten entries, the first ten of FourthComboBox in the same order, so indexes 0 to 9 agree
        ' between the two boxes.
        TwelfthComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(102417),
            Reporting.StringTable.ReadString(461723),
            Reporting.StringTable.ReadString(102431),
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021)})
        ' Eight entries, starting with ID 5922 and ending with 6104. RangeCombo also has eight but
        ' drops 5922 and adds 6315 at the end, so ID 28406 is index 1 here and index 0 there.
        FilterCombo.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(5922),
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(6104)})
        ' Same eight IDs, in the same order, as YearCombo.
        RangeCombo.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(6104),
            Reporting.StringTable.ReadString(6315)})
        ' Matches FilterCombo except at index 2, where ID 461979, used by no other list, takes the
        ' place of 20632.
        MonthCombo.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(5922),
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(461979),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(6104)})
        ' Identical to RangeCombo, so an index maps to the same text in both.
        YearCombo.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(6104),
            Reporting.StringTable.ReadString(6315)})
        ThirdComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(28412),
            Reporting.StringTable.ReadString(28415),
            Reporting.StringTable.ReadString(20644),
            Reporting.StringTable.ReadString(93013),
            Reporting.StringTable.ReadString(20647)})
        ' Twelve entries: TenthComboBox's ten followed by IDs 93021 and 5938, which also makes it
        ' the first twelve entries of SeventhComboBox.
        FirstComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(28412),
            Reporting.StringTable.ReadString(28415),
            Reporting.StringTable.ReadString(20644),
            Reporting.StringTable.ReadString(93013),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(5938)})
        ' Eleven entries. ID 422532 at index 0 appears only here, and the rest equal
        ' SixthComboBox, so index n here matches index n-1 there.
        FifthComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(422532),
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(92501),
            Reporting.StringTable.ReadString(93026),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(5956),
            Reporting.StringTable.ReadString(5992),
            Reporting.StringTable.ReadString(6028),
            Reporting.StringTable.ReadString(6064),
            Reporting.StringTable.ReadString(6104)})
        ' Ten entries, the same as FifthComboBox without its first entry.
        SixthComboBox.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(20647),
            Reporting.StringTable.ReadString(93021),
            Reporting.StringTable.ReadString(92501),
            Reporting.StringTable.ReadString(93026),
            Reporting.StringTable.ReadString(5938),
            Reporting.StringTable.ReadString(5956),
            Reporting.StringTable.ReadString(5992),
            Reporting.StringTable.ReadString(6028),
            Reporting.StringTable.ReadString(6064),
            Reporting.StringTable.ReadString(6104)})
        ' Same ten IDs, in the same order, as TenthComboBox and ThirdComboBox.
        ColumnCombo.Items.AddRange(New Object() {
            Reporting.StringTable.ReadString(28406),
            Reporting.StringTable.ReadString(20632),
            Reporting.StringTable.ReadString(20638),
            Reporting.StringTable.ReadString(28409),
            Reporting.StringTable.ReadString(20641),
            Reporting.StringTable.ReadString(28412),
            Reporting.StringTable.ReadString(28415),
            Reporting.StringTable.ReadString(20644),
            Reporting.StringTable.ReadString(93013),
            Reporting.StringTable.ReadString(20647)})
    End Sub

End Class

End Namespace
