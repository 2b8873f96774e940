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
