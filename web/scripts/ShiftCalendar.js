// The day table of the shift calendar pages (ShiftCalendarShedular): a click on a day's cell
// (MonthCell_OnMouseDown, emitted by the code-behind) selects or unselects the day; the menu sets
// a shift (id), the weekly off (1) or nothing (0) on the selected days, posting them with btn_Update.
var selectedDays = [];

function MonthCell_OnMouseDown(cell, date) {
    var i = selectedDays.indexOf(date);
    if (i >= 0) {
        selectedDays.splice(i, 1);
        cell.style.backgroundColor = '#FFFFFF';
    } else {
        selectedDays.push(date);
        cell.style.backgroundColor = '#C0D8F0';
    }
}

function ShiftCalendar_Assign() {
    if (selectedDays.length == 0) { alert('Please select the days first.'); return; }
    wnd_Shift.Open();
}

// Hdn_ShiftIds gets "id," and Hdn_ShiftDates "date," a day; Hdn_ShiftIdWithDate "id_date," a day.
function ShiftCalendar_Update(id) {
    if (selectedDays.length == 0) { alert('Please select the days first.'); return; }
    var ids = '', dates = '', idsWithDates = '';
    for (var i = 0; i < selectedDays.length; i++) {
        ids += id + ',';
        dates += selectedDays[i] + ',';
        idsWithDates += id + '_' + selectedDays[i] + ',';
    }
    document.getElementById('Hdn_ShiftIds').value = ids;
    document.getElementById('Hdn_ShiftDates').value = dates;
    var withDates = document.getElementById('Hdn_ShiftIdWithDate');
    if (withDates) { withDates.value = idsWithDates; }
    document.getElementById('btn_Update').click();
}
