// Client script of the nurse-station settings page (NS/NSSettings.aspx).

// Shows a message in #divErrorMessage, which lies outside the UpdatePanel, marked by its type
// ('Info' or 'Error').
function ShowError(type, message) {
    var box = document.getElementById('divErrorMessage');
    box.className = type;
    box.style.color = type === 'Error' ? 'red' : 'green';
    box.textContent = message;
}

// The hours box's key filter: lets digits and control keys through, refuses every other character.
function numPlusOnly(e) {
    var code = e.which || e.keyCode;
    return e.ctrlKey || e.metaKey || e.altKey || code < 32 || (code >= 48 && code <= 57);
}

// Handlers sit on the document, so they still hold after an async postback has replaced the
// panel's content.
document.addEventListener('change', function (e) {
    // Choosing an outlet clicks the hidden button that reloads the form with its settings.
    if (e.target.id === 'DdlOutLet') {
        document.getElementById('btnChangeOutletSetting').click();
    }
});
document.addEventListener('click', function (e) {
    // Close closes the settings window instead of posting the form.
    if (e.target.closest && e.target.closest('#btnSettingClose')) {
        e.preventDefault();
        window.close();
    }
});
