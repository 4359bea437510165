// Stand-in for the hospital system's shared dictionary popup, which is not part of this code. When
// the user types in (or clicks) Component, Type, Rack or Processed By, it lists the matching codes
// from ~/Dictionary.axd (stubs/DictionaryStub.vb) in #divDictionary; a pick fills the box and its
// hidden code fields, and for a component its expiry period and its expiry date (processed date plus
// the period). The unformatted bag number follows what the user types in Bag #. Boxes are found by
// [id*=...], as Mono renders repeater ids with prefixes and suffixes of its own. The build copies this
// file to src/Scripts, from where the page's own script includes it.
(function ($) {
    // What each box looks up, and what a pick fills besides the box: fill(row, item).
    var lookups = [
        { box: 'input[type=text][id*=txtComponentName]', list: 'component', fill: function (row, item) {
            row.find('[id*=txtComponentNamehideList]').val(item.Code);
            row.find('[id*=txtComponentNameactiveList]').val(item.Name);
            row.find('[id*=hidExpiryDayVal]').val(item.Days);
            row.find('[id*=txtComponentExpiryDate]').val(AddDays($('#txtProcessedDate').val(), item.Days));
        } },
        { box: 'input[type=text][id*=txtTypeName]', list: 'type', fill: function (row, item) {
            row.find('[id*=txtTypeNamehideList]').val(item.Code);
            row.find('[id*=txtTypeNameactiveList]').val(item.Name);
        } },
        { box: 'input[type=text][id*=txtComponentRack]', list: 'rack', fill: function (row, item) {
            row.find('[id*=hidComponentRack]').val(item.Code);
        } },
        { box: '#txtProcessedBy', list: 'technician', fill: function (row, item) {
            $('#hidBleededBy').val(item.Code);
            $('#txtProcessedBy').attr('data-Name', item.Name);
        } }
    ];

    // dd/mm/yyyy plus days, as dd/mm/yyyy; '' without days.
    function AddDays(text, days) {
        var parts = /^(\d{2})\/(\d{2})\/(\d{4})$/.exec(text || '');
        if (!parts || typeof days !== 'number') {
            return '';
        }
        var date = new Date(+parts[3], parts[2] - 1, +parts[1] + days);
        var two = function (n) { return (n < 10 ? '0' : '') + n; };
        return two(date.getDate()) + '/' + two(date.getMonth() + 1) + '/' + date.getFullYear();
    }

    function Show(box, lookup) {
        $.getJSON('../Dictionary.axd', { list: lookup.list, text: $(box).val() }, function (items) {
            var list = $('#divDictionary').empty();
            $.each(items, function (i, item) {
                $('<div class="DictionaryItem"></div>').text(item.Name).css({ padding: '3px 8px', cursor: 'pointer' }).on('mousedown', function (e) {
                    e.preventDefault();
                    $(box).val(item.Name).change();
                    lookup.fill($(box).closest('tr'), item);
                    list.hide();
                }).appendTo(list);
            });
            var at = $(box).offset();
            list.css({ left: at.left, top: at.top + $(box).outerHeight(), minWidth: $(box).outerWidth() }).toggle(items.length > 0);
        });
    }

    $.each(lookups, function (i, lookup) {
        $(document).on('focus', lookup.box, function () { Show(this, lookup); });
        // Typing starts a new choice: the codes of the last pick no longer belong to the box.
        $(document).on('input', lookup.box, function () {
            lookup.fill($(this).closest('tr'), { Code: '', Name: '', Days: '' });
            Show(this, lookup);
        });
    });
    $(document).on('blur', lookups.map(function (l) { return l.box; }).join(','), function () { $('#divDictionary').hide(); });
    $(document).on('input', 'input[type=text][id*=txtComponentBagNo]', function () {
        $(this).closest('tr').find('[id*=txtUnformattedBagNohideList]').val($(this).val());
    });
})(jQuery);
