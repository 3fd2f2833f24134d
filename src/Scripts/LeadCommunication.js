// The browser side of the lead communication page: its messages, the follow-up date picker and Close.

// Shows a message of the page ('Warning' or 'Info') in divMessage.
function ShowError(kind, text) {
    $('#divMessage').attr('class', 'divNormalMessage ' + kind).text(text).show();
}

// Lets the user pick a date under the field and writes it there as DD/MM/YYYY.
function NewCal(id, format) {
    var field = $('#' + id), shown = new Date(), typed = /^(\d\d)\/(\d\d)\/(\d{4})$/.exec(field.val());
    if (typed) shown = new Date(+typed[3], typed[2] - 1, 1);
    var pad = function (n) { return (n < 10 ? '0' : '') + n; };
    $('#divCalendar').remove();
    var calendar = $('<div id="divCalendar" style="position:absolute;z-index:100;background:#fff;border:1px solid #888;padding:4px"></div>')
        .css({ left: field.offset().left, top: field.offset().top + field.outerHeight() }).appendTo('body');
    var draw = function () {
        var year = shown.getFullYear(), month = shown.getMonth(), first = new Date(year, month, 1).getDay(), days = new Date(year, month + 1, 0).getDate();
        var html = '<table><tr><th><a href="#" data-move="-1">&lt;</a></th><th colspan="5">' + pad(month + 1) + '/' + year +
            '</th><th><a href="#" data-move="1">&gt;</a></th></tr><tr><th>Su</th><th>Mo</th><th>Tu</th><th>We</th><th>Th</th><th>Fr</th><th>Sa</th></tr><tr>';
        for (var blank = 0; blank < first; blank++) html += '<td></td>';
        for (var day = 1; day <= days; day++) {
            html += '<td><a href="#" data-day="' + day + '">' + day + '</a></td>' + ((first + day) % 7 === 0 ? '</tr><tr>' : '');
        }
        calendar.html(html + '</tr></table>');
    };
    calendar.on('click', 'a', function (e) {
        e.preventDefault();
        var move = $(this).data('move');
        if (move) {
            shown = new Date(shown.getFullYear(), shown.getMonth() + move, 1);
            draw();
        } else {
            field.val(pad($(this).data('day')) + '/' + pad(shown.getMonth() + 1) + '/' + shown.getFullYear());
            calendar.remove();
        }
    });
    draw();
}

// A click outside the date picker closes it.
$(document).on('mousedown', function (e) {
    if (!$(e.target).closest('#divCalendar').length) $('#divCalendar').remove();
});

// Close [Alt+O] closes the window the EMR opened the screen in, without a post back.
$(document).on('click', '#btnRegClose', function (e) {
    e.preventDefault();
    window.close();
});
