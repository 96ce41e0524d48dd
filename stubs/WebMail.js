// Stand-in for the webmail's client script library, which belongs to the webmail's main window
// and is not part of these files. It holds only what the pages' lines call and no page defines.
// The start command serves it as ~/Mondo/Scripts/WebMail.js, after jQuery and before the
// session's validation token (gValidationToken), which ScriptsInclude writes.

var gServletURL = document.currentScript.src.replace(/Scripts\/WebMail\.js.*$/, 'Servlet/request.aspx');

function GetBrowserType() {
    var agent = navigator.userAgent;
    if (/Edg\//.test(agent)) return 'EDGE';
    if (/Chrome\//.test(agent)) return 'CHROME';
    if (/Firefox\//.test(agent)) return 'FF';
    if (/Safari\//.test(agent)) return 'SAFARI';
    return 'OTHER';
}

// The webmail's main window is the top window. Its page load indicator and its views (inbox,
// junk, deleted items) are not part of these files, so here they do nothing.
function getTopAppWindow() {
    return window.top;
}
function ShowPageLoad() { }
function DisplayInbox() { }
function DisplayJunkEmail() { }
function DisplayDeleted() { }

// Sends the command, its arguments ("name=value&...", values escaped) and the validation token
// to the request servlet and returns the answer's text; a refused request throws its message.
function LIBAjax_ServerRequest(sCommand, sArgs) {
    var request = new XMLHttpRequest();
    request.open('POST', gServletURL, false);
    request.setRequestHeader('Content-Type', 'application/x-www-form-urlencoded');
    request.send('Cmd=' + encodeURIComponent(sCommand) + '&ME_VALIDATIONTOKEN=' + encodeURIComponent(gValidationToken) + (sArgs ? '&' + sArgs : ''));
    if (request.status != 200) throw new Error(sCommand + ': ' + request.responseText);
    return request.responseText;
}

// Columns are numbered from 1; a list table's rows are those after its heading row.
// Sorts the header's table by the column, ascending, then descending on the next click.
function ToggleColSort(header, column) {
    var table = $(header).closest('table')[0];
    var ascending = header.getAttribute('data-sort') != 'ascending';
    header.setAttribute('data-sort', ascending ? 'ascending' : 'descending');
    var rows = Array.prototype.slice.call(table.rows, 1).sort(function (a, b) {
        var order = $(a.cells[column - 1]).text().localeCompare($(b.cells[column - 1]).text(), undefined, { numeric: true, sensitivity: 'base' });
        return ascending ? order : -order;
    });
    $.each(rows, function (i, row) { row.parentNode.appendChild(row); });
}

// Ticks or clears the drop-down item and shows or hides that column of the page's list table.
function ToggleDropDownSelect(item, column) {
    var icon = $(item).find('li');
    var show = icon.hasClass('dropDown_icon_blank');
    icon.toggleClass('dropDown_icon_tick', show).toggleClass('dropDown_icon_blank', !show);
    $.each($('table.dataTable')[0].rows, function (i, row) { $(row.cells[column - 1]).toggle(show); });
}

// Ticks or clears the box of every row of the box's table, as the box is.
function SetSelectAllCheckbox(box) {
    $(Array.prototype.slice.call($(box).closest('table')[0].rows, 1)).find('input[type=checkbox]').prop('checked', box.checked);
}
