// Client functions the pages' code-behind emits calls to.

// Emitted at login and logout: the pages just left can't be reached again with the Back button.
function DisableHistory() {
    if (window.history && window.history.pushState) {
        window.history.pushState(null, "", window.location.href);
        window.onpopstate = function () { window.history.go(1); };
    }
}

// Emitted by the login pages' "Forgot Password" link.
function OpenPopUpWindow() {
    window.open("ForgotPassword.aspx", "ForgotPassword", "width=520,height=300,resizable=yes");
}

// The administrator login page sends the password AES-encrypted (ECB, PKCS7, Base64) under the
// page's one-time key txtKey, which the server uses to decrypt it. Web Crypto has no ECB mode, so
// each padded 16-byte block is encrypted alone in CBC mode with a zero IV, which is the same.
function EncryptLoginPassword(button, passwordId, keyId) {
    if (button.getAttribute("data-encrypted") === "1") { return true; }
    var password = document.getElementById(passwordId);
    var text = new TextEncoder().encode(password.value);
    var pad = 16 - (text.length % 16);
    var plain = new Uint8Array(text.length + pad);
    plain.set(text);
    plain.fill(pad, text.length);
    var zero = new Uint8Array(16);
    crypto.subtle.importKey("raw", new TextEncoder().encode(document.getElementById(keyId).value), "AES-CBC", false, ["encrypt"])
        .then(function (key) {
            var blocks = [];
            for (var i = 0; i < plain.length; i += 16) {
                blocks.push(crypto.subtle.encrypt({ name: "AES-CBC", iv: zero }, key, plain.slice(i, i + 16)));
            }
            return Promise.all(blocks);
        })
        .then(function (results) {
            var binary = "";
            results.forEach(function (result) {
                new Uint8Array(result).slice(0, 16).forEach(function (b) { binary += String.fromCharCode(b); });
            });
            password.value = btoa(binary);
            button.setAttribute("data-encrypted", "1");
            button.click();
        });
    return false;
}
