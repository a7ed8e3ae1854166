// Stand-in for the date-picker script of the larger hospital system, not part of the page: NewCal(id, format)
// opens a month under the box with that id; the day picked is written into the box as dd/MM/yyyy ('ddmmyyyy').
function NewCal(id, format) {
    var box = document.getElementById(id), parts = box.value.split('/');
    var month = parts.length == 3 ? new Date(parts[2], parts[1] - 1, 1) : new Date();
    month.setDate(1);
    var calendar = document.getElementById('NewCal') || document.body.appendChild(document.createElement('div'));
    var place = box.getBoundingClientRect();
    calendar.id = 'NewCal';
    calendar.style.cssText = 'position: absolute; background: White; border: 1px solid Gray; padding: 4px; left: ' +
        (place.left + scrollX) + 'px; top: ' + (place.bottom + scrollY) + 'px';
    function twoDigits(n) { return (n < 10 ? '0' : '') + n; }
    function draw() {
        var blanks = (month.getDay() + 6) % 7, days = new Date(month.getFullYear(), month.getMonth() + 1, 0).getDate();
        var html = '<button data-move="-1">&lt;</button> ' + twoDigits(month.getMonth() + 1) + '/' + month.getFullYear() +
            ' <button data-move="1">&gt;</button><table><tr><th>Mo</th><th>Tu</th><th>We</th><th>Th</th><th>Fr</th><th>Sa</th><th>Su</th></tr><tr>';
        for (var i = 0; i < blanks; i++) html += '<td></td>';
        for (var day = 1; day <= days; day++)
            html += '<td><button data-day="' + day + '">' + day + '</button></td>' + ((blanks + day) % 7 ? '' : '</tr><tr>');
        calendar.innerHTML = html + '</tr></table>';
    }
    calendar.onclick = function (e) {
        var data = e.target.dataset;
        if (data.move) {
            month.setMonth(month.getMonth() + Number(data.move));
            draw();
        } else if (data.day) {
            box.value = twoDigits(Number(data.day)) + '/' + twoDigits(month.getMonth() + 1) + '/' + month.getFullYear();
            calendar.parentNode.removeChild(calendar);
        }
    };
    draw();
}
