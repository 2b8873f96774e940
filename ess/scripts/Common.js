// Client functions the self-service pages' code-behind emits calls to.

// Emitted at login and logout: the pages just left can't be reached again with the Back button.
function DisableHistory() {
    if (window.history && window.history.pushState) {
        window.history.pushState(null, "", window.location.href);
        window.onpopstate = function () { window.history.go(1); };
    }
}

// Emitted by the login page's "Forgot Password" link.
function OpenPopUpWindow() {
    window.open("ForgotPassword.aspx", "ForgotPassword", "width=520,height=300,resizable=yes");
}

// The menu and the home page open pages in the portal's right pane.
function LoadMainPageWithQueryString(url) {
    var portal = window.parent;
    if (portal && portal.splMain) {
        portal.splMain.loadPage("RightContent", url);
    } else {
        window.location.href = url;
    }
}

// The department entries' forms: fields set by id, and a date "yyyy-MM-dd" into its year, month
// and day lists (values as the lists have them, "05").
function SetValues(values) {
    for (var id in values) {
        var field = document.getElementById(id);
        if (field) { field.value = values[id]; }
    }
}
function SetDate(yearId, monthId, dayId, date) {
    var parts = date.split('-');
    SetValues({ [yearId]: parts[0], [monthId]: parts[1], [dayId]: parts[2] });
}

// The shift pages keep their shifts and shift calendars in hidden fields (ids and names, comma
// separated); the shift list of a form is filled with those of the type chosen.
function FillShifts(selectId, shiftType) {
    var ids = document.getElementById(shiftType == 'ShiftCalendar' ? 'hdn_ShifttCalendarIds' : 'hdn_ShifttsIds').value.split(',');
    var names = document.getElementById(shiftType == 'ShiftCalendar' ? 'hdn_ShifttCalendar' : 'hdn_Shiftts').value.split(',');
    var list = document.getElementById(selectId);
    list.options.length = 0;
    for (var i = 0; i < ids.length; i++) {
        if (ids[i] != '') { list.options.add(new Option(names[i], ids[i])); }
    }
}
function CheckedValue(listId) {
    var checked = document.querySelector('#' + listId + ' input:checked');
    return checked ? checked.value : 'Shift';
}

// Lists the page shows disabled (a date not changed there) are enabled before a form is posted, so
// that their values reach the server.
function PostEnabled(ids, target, argument) {
    ids.forEach(function (id) { document.getElementById(id).disabled = false; });
    __doPostBack(target, argument);
}
